-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for firms (O0000100).
-- Tree children of a group (@OIDR = the group's OIDR, or the OID for the top level), or, with @Find, the firms whose name
-- contains it (BCObjectUIO.FindObject sends 'O0000100', N'text'). Rows: ID, OIDR, Preview, GroupFlag.
-- params: @OIDR, @Find
SELECT f.[ID], 'O0000100' || f.[ID] AS [OIDR], f.[Name] AS [Preview], f.[GroupFlag]
FROM [Firms] f
WHERE CASE WHEN @Find IS NOT NULL THEN f.[Name] LIKE '%' || @Find || '%'
           WHEN length(@OIDR) > 8 THEN f.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE f.[ParentID] IS NULL END
ORDER BY f.[GroupFlag] DESC, f.[Name];
