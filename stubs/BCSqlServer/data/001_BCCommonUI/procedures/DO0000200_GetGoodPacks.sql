-- Stand-in procedure (BCSqlServer): a good's packs (GoodView list, frmGoodPackCopy).
-- params: @OIDR
SELECT p.*, 'O0001000' || p.[ID] AS [OIDR], '' AS [PackCategoryName], '' AS [PackTypeName]
FROM [GoodPacks] p WHERE 'O0000200' || p.[GoodID] = @OIDR ORDER BY p.[ID];
