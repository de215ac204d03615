-- Stand-in procedure (BCSqlServer): a good's prices by type (GoodView list: Preview, Code (currency), Price, FirmName; the trade
-- documents' goods dialogs: FirmID, the firm a special price is for). With the document's addressee (not given by GoodView and
-- frmGood) only the prices for that firm and those for no firm.
-- params: @OIDR, @AddresseeOIDR
SELECT p.*, 'O0000600' || p.[ID] AS [OIDR], p.[PriceTypeName] AS [Preview], c.[Code], ifnull(f.[Name], '') AS [FirmName]
FROM [GoodPrices] p LEFT JOIN [Currencies] c ON c.[ID] = p.[CurrencyID] LEFT JOIN [Firms] f ON f.[ID] = p.[FirmID]
WHERE 'O0000200' || p.[GoodID] = @OIDR
  AND (length(ifnull(@AddresseeOIDR, '')) <= 8 OR p.[FirmID] IS NULL OR p.[FirmID] = CAST(substr(@AddresseeOIDR, 9) AS INTEGER))
ORDER BY p.[ID];
