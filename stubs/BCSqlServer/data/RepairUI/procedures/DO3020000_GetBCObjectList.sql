-- Stand-in procedure (BCSqlServer): the repair products tree (O3020000). RepairProductUIO sends the parent's OIDR ('' for
-- the top level), '' and the view period (not applied here); its Find sends '', N'text' and two check box flags.
-- params: @OIDR, @Find, @DateFrom, @DateTo
SELECT p.[ID], 'O3020000' || p.[ID] AS [OIDR], p.[Name] AS [Preview], p.[GroupFlag],
  CASE WHEN p.[GroupFlag] = 1 THEN 'Group' ELSE 'Product' END AS [OType]
FROM [RepairProducts] p
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN p.[Name] LIKE '%' || @Find || '%'
           WHEN length(@OIDR) > 8 THEN p.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(p.[ParentID], 0) = 0 END
ORDER BY p.[GroupFlag] DESC, p.[Name];
