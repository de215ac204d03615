-- Stand-in procedure (BCSqlServer): the goods priced by a contract (a depended source of ContractUIO.Read; GoodView writes them).
-- params: @OIDR
SELECT p.[ID], p.[ContractGUID], p.[GoodID], p.[FirmID], p.[GoodPriceTypeID], p.[Price], p.[FCurrencyID], p.[WithRest], p.[Code],
  p.[Description], p.[GUID]
FROM [GoodPrices] p JOIN [Contracts] c ON c.[GUID] = p.[ContractGUID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
