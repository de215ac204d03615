-- Stand-in procedure (BCSqlServer): the purchase lines (@IDs "#id#id#") dated after a sale's date (DocumentSaleUIO.CheckPurchasesForSale).
-- params: @IDs, @Date
SELECT p.[ID], g.[Name] AS [GoodName]
FROM [Purchases] p JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID] LEFT JOIN [Goods] g ON g.[ID] = p.[GoodID]
WHERE instr(@IDs, '#' || p.[ID] || '#') > 0
  AND d.[Date] > substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) || ' 23:59:59';
