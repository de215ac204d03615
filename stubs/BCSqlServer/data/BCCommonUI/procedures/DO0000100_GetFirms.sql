-- Stand-in procedure (BCSqlServer): the firms of a group (FirmGroupView list; OType 'C' for a firm).
-- params: @OIDR
SELECT f.[ID], 'O0000100' || f.[ID] AS [OIDR], f.[Name] AS [Preview], f.[Code], f.[Street], f.[NameRegion] AS [RegionName],
  f.[Tel], f.[Fax], f.[DirectorName] AS [Director], CASE WHEN f.[GroupFlag] = 1 THEN 'G' ELSE 'C' END AS [OType]
FROM [Firms] f WHERE 'O0000100' || f.[ParentID] = @OIDR ORDER BY f.[GroupFlag] DESC, f.[Name];
