-- Stand-in procedure (BCSqlServer): a good's packs (GoodView list, frmGoodPackCopy).
-- params: @OIDR
SELECT p.*, 'O0001000' || p.[ID] AS [OIDR], ifnull(c.[Name], '') AS [PackCategoryName], ifnull(t.[Name], '') AS [PackTypeName]
FROM [GoodPacks] p LEFT JOIN [GoodPackCategories] c ON c.[ID] = p.[GoodPackCategoryID]
  LEFT JOIN [GoodPackTypes] t ON t.[ID] = p.[GoodPackTypeID]
WHERE 'O0000200' || p.[GoodID] = @OIDR ORDER BY p.[ID];
