-- Stand-in procedure (BCSqlServer): the history of the goods of an outgoing line of a good's movement (frmHistory, "Prekės istorija"
-- on GoodView's Traffic row; SaleID a TradeUI Sales line): the purchase line they were taken from (Sales.PurchaseID), then the line itself.
-- params: @SaleID
SELECT g.[Name], d.[OType], 'O1000100' || d.[ID] AS [OIDR], d.[Number], d.[Date], f.[Name] AS [Addressee], l.[Amount],
  l.[MeasureCode] AS [Measure], d.[CurrencyRate], c.[Code] AS [CODE], l.[Price], l.[SumA] AS [Suma], lo.[Name] AS [LName]
FROM (SELECT p.[DocumentGUID], p.[Amount], p.[MeasureCode], p.[Price], p.[SumA], p.[LocationID], 0 AS [Sign]
      FROM [Sales] s JOIN [Purchases] p ON p.[ID] = s.[PurchaseID] WHERE s.[ID] = @SaleID
      UNION ALL SELECT [DocumentGUID], [Amount], [MeasureCode], [Price], [SumA], [LocationID], 1 FROM [Sales] WHERE [ID] = @SaleID) l
  JOIN [Documents] d ON d.[GUID] = l.[DocumentGUID] LEFT JOIN [DocumentGroups] g ON g.[ID] = d.[DocumentGroupID]
  LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR] LEFT JOIN [Locations] lo ON lo.[ID] = l.[LocationID]
  LEFT JOIN [Currencies] c ON c.[ID] = d.[CurrencyID]
ORDER BY l.[Sign];
