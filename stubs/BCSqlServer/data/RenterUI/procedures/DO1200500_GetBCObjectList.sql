-- Stand-in procedure (BCSqlServer): the streets tree (O1200500): groups and streets under the parent's OIDR ('' for the
-- top); a search sends '' and the text.
-- params: @OIDR, @Find, @RegionID
SELECT s.[ID], 'O1200500' || s.[ID] AS [OIDR], ifnull(r.[Name] || ' ', '') || s.[Name] AS [Preview], s.[GroupFlag], s.[ParentID],
  s.[RegionID], r.[Name] AS [RegionName]
FROM [RenterStreets] s LEFT JOIN [Regions] r ON r.[ID] = s.[RegionID]
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN s.[Name] LIKE '%' || @Find || '%'
           WHEN length(@OIDR) > 8 THEN s.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(s.[ParentID], 0) = 0 END
ORDER BY s.[GroupFlag] DESC, s.[Name];
