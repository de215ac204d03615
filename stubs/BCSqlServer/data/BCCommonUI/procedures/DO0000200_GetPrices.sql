-- Stand-in procedure (BCSqlServer): a good's prices by type (GoodView list: Preview, Code (currency), Price, FirmName; the trade
-- documents' goods dialogs: FirmID, the firm a special price is for; they send the document's addressee too, and keep that
-- firm's prices and those for no firm themselves; GoodView and frmGood send the good alone). A contract's price (ContractUI's
-- GoodView, which keeps the good's code in the price's own Code) is of a price type and in the contract's currency.
-- params: @OIDR, @AddresseeOIDR
SELECT p.[ID], p.[GoodID], p.[PriceTypeName], p.[CurrencyID], p.[Price], p.[FirmID], p.[ContractGUID], p.[GoodPriceTypeID],
  p.[FCurrencyID], p.[WithRest], p.[Description], p.[GUID], 'O0000600' || p.[ID] AS [OIDR],
  ifnull(p.[PriceTypeName], t.[Name]) AS [Preview], c.[Code], ifnull(f.[Name], '') AS [FirmName]
FROM [GoodPrices] p LEFT JOIN [Contracts] k ON k.[GUID] = p.[ContractGUID] LEFT JOIN [GoodPriceTypes] t ON t.[ID] = p.[GoodPriceTypeID]
  LEFT JOIN [Currencies] c ON c.[ID] = coalesce(p.[CurrencyID], p.[FCurrencyID], k.[CurrencyID]) LEFT JOIN [Firms] f ON f.[ID] = p.[FirmID]
WHERE 'O0000200' || p.[GoodID] = @OIDR ORDER BY p.[ID];
