-- Stand-in procedure (BCSqlServer): the purchase lines (lots) a sale line of a good can take its goods from (a new document
-- based on another, DocumentSaleUIO.CreateNewDocument, takes the first; the line editors' lot lists), oldest first: purchases of
-- the good into the warehouse up to the date that still have a rest (less the sale lines that took from them, Sales.PurchaseID),
-- and the line's own lot (@PurchaseID) even when spent. No producer, certificate or validity is kept for a lot here.
-- params: @GoodOIDR, @LocationOIDR, @Date, @PurchaseID
WITH l AS (SELECT p.[ID] AS [PurchaseID], d.[Date], ifnull(d.[Serija], '') || ifnull(d.[Number], '') AS [Number], p.[Amount] AS [PurchaseAmount],
  p.[MeasureCode], p.[Price], p.[PriceSale], CASE WHEN p.[PriceSaleWithVAT] = 1 THEN 'Taip' ELSE '' END AS [VATInfo],
  ifnull((SELECT sum(s.[Amount]) FROM [Sales] s JOIN [Documents] sd ON sd.[GUID] = s.[DocumentGUID]
          WHERE s.[PurchaseID] = p.[ID] AND sd.[DocumentTypeCode] = 'SALE'), 0) AS [SaleAmount],
  f.[Name] AS [FirmName], NULL AS [ProducerName], NULL AS [ValidTo], NULL AS [Certificate]
FROM [Purchases] p JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR]
WHERE p.[GoodID] = CAST(substr(@GoodOIDR, 9) AS INTEGER) AND p.[LocationID] = CAST(substr(@LocationOIDR, 9) AS INTEGER)
  AND d.[DocumentTypeCode] = 'PURCHASE' AND d.[Date] <= (CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2)
    WHEN substr(@Date, 9, 1) IN ('', ' ') THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END) || ' 23:59:59')
SELECT [PurchaseID], [Date], [Number], [PurchaseAmount], [MeasureCode], [Price], [PriceSale], [VATInfo], [SaleAmount],
  [PurchaseAmount] - [SaleAmount] AS [Rest], [FirmName], [ProducerName], [ValidTo], [Certificate]
FROM l WHERE [PurchaseAmount] - [SaleAmount] > 0 OR [PurchaseID] = @PurchaseID
ORDER BY [Date], [PurchaseID];
