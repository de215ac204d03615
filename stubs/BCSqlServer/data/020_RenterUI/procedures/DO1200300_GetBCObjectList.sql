-- Stand-in procedure (BCSqlServer): the discounts list (O1200300); a search sends '' and the text.
-- params: @OIDR, @Find
SELECT d.[ID], 'O1200300' || d.[ID] AS [OIDR], d.[Name] AS [Preview], d.[GroupFlag], d.[ParentID]
FROM [RenterDiscounts] d WHERE ifnull(@Find, '') = '' OR d.[Name] LIKE '%' || @Find || '%' ORDER BY d.[Name];
