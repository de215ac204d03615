-- Stand-in procedure (BCSqlServer): a contract's sum against the sums (with VAT) of the trade documents linked to it
-- (TradeUI and BookkeepUI check on save that a document does not take the contract over its sum).
-- params: @OIDR
SELECT c.[ContractNumber] AS [ContractName], c.[ContractSum] AS [ContractTotalSum], ifnull(cu.[Code], '') AS [CurrencyName],
  ifnull((SELECT round(sum(x.[SumA] * (1 + ifnull(x.[VATFactor], 0) / 100.0)), 2)
          FROM [ContractDocuments] l JOIN [Documents] d ON 'O1000100' || d.[ID] = l.[OIDR]
            JOIN (SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Purchases] UNION ALL SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Sales]) x
              ON x.[DocumentGUID] = d.[GUID]
          WHERE l.[ContractGUID] = c.[GUID]), 0) AS [TradeCommonSum]
FROM [Contracts] c LEFT JOIN [Currencies] cu ON cu.[ID] = c.[CurrencyID]
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
