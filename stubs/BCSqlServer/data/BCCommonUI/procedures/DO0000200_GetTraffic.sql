-- Stand-in procedure (BCSqlServer): a good's movement in trade documents of a period, optionally of one warehouse (GoodView):
-- lines of TradeUI's Purchases (Sign 0, each its own purchase) and Sales (Sign 1, PurchaseID the purchase line it took its goods
-- from; Cost what they cost there). Dates come in the program's culture ('yyyy-MM-dd HH:mm:ss').
-- params: @OIDR, @DateFrom, @DateTo, @LocationID
SELECT l.[ID], 'O1000100' || d.[ID] AS [OIDR], d.[OType], d.[DocumentTypeCode] AS [DocumentTypeCODE], g.[Name] AS [DocName], d.[Number],
  d.[Date], f.[Name] AS [Addressee], l.[Amount], l.[MeasureCode] AS [Measure], l.[Price], l.[SumA] AS [Suma], l.[Comment],
  lo.[Name] AS [LName], c.[Code] AS [CODE], d.[CurrencyRate], l.[Price] AS [CurrencyPrice], l.[SumA] AS [CurremcySuma],
  sf.[Name] AS [SourcerName], round(l.[Amount] * ifnull(p.[Price], l.[Price]), 2) AS [Cost], l.[Sign], ifnull(p.[ID], 0) AS [PurchaseID],
  pd.[Date] AS [PurchDate], CASE WHEN l.[Sign] = 1 THEN l.[ID] END AS [SaleID]
FROM (SELECT [ID], [DocumentGUID], [GoodID], [Amount], [MeasureCode], [Price], [SumA], [Comment], [LocationID], [ID] AS [PurchaseID], 0 AS [Sign]
      FROM [Purchases]
      UNION ALL SELECT [ID], [DocumentGUID], [GoodID], [Amount], [MeasureCode], [Price], [SumA], [Comment], [LocationID], [PurchaseID], 1
      FROM [Sales]) l
  JOIN [Documents] d ON d.[GUID] = l.[DocumentGUID] LEFT JOIN [DocumentGroups] g ON g.[ID] = d.[DocumentGroupID]
  LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR] LEFT JOIN [Locations] lo ON lo.[ID] = l.[LocationID]
  LEFT JOIN [Currencies] c ON c.[ID] = d.[CurrencyID] LEFT JOIN [Purchases] p ON p.[ID] = l.[PurchaseID]
  LEFT JOIN [Documents] pd ON pd.[GUID] = p.[DocumentGUID] LEFT JOIN [Firms] sf ON 'O0000100' || sf.[ID] = pd.[AddresseeOIDR]
WHERE l.[GoodID] = CAST(substr(@OIDR, 9) AS INTEGER) AND (ifnull(@LocationID, 0) = 0 OR l.[LocationID] = @LocationID)
  AND strftime('%Y%m%d', d.[Date]) BETWEEN substr(replace(replace(replace(@DateFrom, '-', ''), '.', ''), '/', ''), 1, 8)
                                       AND substr(replace(replace(replace(@DateTo, '-', ''), '.', ''), '/', ''), 1, 8)
ORDER BY d.[Date] DESC, l.[ID];
