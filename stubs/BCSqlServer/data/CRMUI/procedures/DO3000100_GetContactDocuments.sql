-- Stand-in procedure (BCSqlServer): the trade documents (TradeUI's Documents, SortOrder 0, their sum with VAT and, as no payments are
-- kept here, the same debt) and repairs (RepairUI's RepairOrders, SortOrder 1) linked to a contact (CRMContactDocuments; ContactView).
-- params: @OIDR
SELECT 'O1000100' || d.[ID] AS [OIDR], trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')) AS [Preview], 0 AS [SortOrder],
  s.[DocSum] AS [DocDebt], s.[DocSum], 0 AS [Completed], d.[Date], d.[PayDate], d.[OType], d.[Info] AS [Description], d.[ID], d.[Number] AS [Name]
FROM [CRMContactDocuments] l JOIN [Documents] d ON d.[ID] = l.[DocumentID]
  LEFT JOIN (SELECT x.[DocumentGUID], round(sum(ifnull(x.[SumA], 0) * (1 + ifnull(x.[VATFactor], 0) / 100.0)), 2) AS [DocSum]
             FROM (SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Purchases] UNION ALL SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Sales]) x
             GROUP BY x.[DocumentGUID]) s ON s.[DocumentGUID] = d.[GUID]
WHERE 'O3000100' || l.[ContactID] = @OIDR
UNION ALL
SELECT 'O3020100' || r.[ID], r.[Number] || ' ' || ifnull(r.[Name], ''), 1, NULL, NULL, r.[Completed], r.[CreationDate], NULL, 'NewOrder', r.[Name], r.[ID], r.[Name]
FROM [CRMContactDocuments] l JOIN [RepairOrders] r ON r.[ID] = l.[RepairID] WHERE 'O3000100' || l.[ContactID] = @OIDR
ORDER BY 3, 7 DESC;
