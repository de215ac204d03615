-- Stand-in procedure (BCSqlServer): the purchase lines a sale line can take a good from (DocumentSaleUIO.GetPurchasesRests),
-- oldest first: purchases of the good into the warehouse up to the date, with what is left of each (Rest).
-- params: @GoodOIDR, @LocationOIDR, @Date
SELECT p.[ID] AS [PurchaseID], d.[Date], p.[Price],
  p.[Amount] - ifnull((SELECT sum(s.[Amount]) FROM [Sales] s WHERE s.[PurchaseID] = p.[ID]), 0) AS [Rest]
FROM [Purchases] p JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID]
WHERE p.[GoodID] = CAST(substr(@GoodOIDR, 9) AS INTEGER) AND p.[LocationID] = CAST(substr(@LocationOIDR, 9) AS INTEGER)
  AND d.[DocumentTypeCode] = 'PURCHASE' AND d.[Date] <= substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) || ' 23:59:59'
ORDER BY d.[Date], p.[ID];
