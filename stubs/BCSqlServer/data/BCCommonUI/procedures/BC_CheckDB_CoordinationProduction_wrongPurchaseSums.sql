-- Stand-in procedure (BCSqlServer): production documents (TradeUI's Documents of type PRODUCTION) whose written-off materials
-- (their Sales lines, at the price of the purchase line each took its goods from) and produced goods (their Purchases lines)
-- differ in sum (CheckConsistencyView: Date, number, pSum = written off, sSum = taken in).
SELECT d.[Date], d.[Number] AS [number], w.[pSum], ifnull(i.[sSum], 0) AS [sSum], 'O1000100' || d.[ID] AS [OIDR], NULL AS [OIDR1]
FROM [Documents] d
  JOIN (SELECT s.[DocumentGUID], round(sum(s.[Amount] * ifnull(p.[Price], s.[Price])), 2) AS [pSum] FROM [Sales] s
        LEFT JOIN [Purchases] p ON p.[ID] = s.[PurchaseID] GROUP BY s.[DocumentGUID]) w ON w.[DocumentGUID] = d.[GUID]
  LEFT JOIN (SELECT [DocumentGUID], round(sum([SumA]), 2) AS [sSum] FROM [Purchases] GROUP BY [DocumentGUID]) i ON i.[DocumentGUID] = d.[GUID]
WHERE d.[DocumentTypeCode] = 'PRODUCTION' AND abs(w.[pSum] - ifnull(i.[sSum], 0)) >= 0.01
ORDER BY d.[Date], d.[Number];
