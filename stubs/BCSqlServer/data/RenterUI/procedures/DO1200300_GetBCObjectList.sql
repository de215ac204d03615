-- Stand-in procedure (BCSqlServer): the discounts list (O1200300); a search sends '' and the text.
-- params: @OIDR, @Find
SELECT d.[ID], 'O1200300' || d.[ID] AS [OIDR], d.[Name] AS [Preview], d.[GroupFlag], d.[ParentID]
FROM [RenterDiscounts] d WHERE CASE WHEN length(@OIDR) > 8 THEN d.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
  ELSE ifnull(@Find, '') = '' OR d.[Name] LIKE '%' || @Find || '%' END ORDER BY d.[Name];
