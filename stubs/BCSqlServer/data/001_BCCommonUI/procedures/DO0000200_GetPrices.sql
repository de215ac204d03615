-- Stand-in procedure (BCSqlServer): a good's prices by type (GoodView list: Preview, Code (currency), Price, FirmName).
-- params: @OIDR
SELECT p.*, 'O0000600' || p.[ID] AS [OIDR], p.[PriceTypeName] AS [Preview], c.[Code], ifnull(f.[Name], '') AS [FirmName]
FROM [GoodPrices] p LEFT JOIN [Currencies] c ON c.[ID] = p.[CurrencyID] LEFT JOIN [Firms] f ON f.[ID] = p.[FirmID]
WHERE 'O0000200' || p.[GoodID] = @OIDR ORDER BY p.[ID];
