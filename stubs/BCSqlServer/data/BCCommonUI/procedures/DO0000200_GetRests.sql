-- Stand-in procedure (BCSqlServer): a good's stock by purchase line (TradeUI's purchases in Purchases, less the sale lines that
-- took their goods from them, Sales.PurchaseID), with what open offers reserve of it (as DO0000200_GetReservedGoods), and a
-- total row (OIDR 'O0000000') (GoodView rests: DocName, Number, Date, Addressee, Amount, Measure, Price, Rest, Reserved, LName,
-- PriceSale).
-- params: @OIDR
WITH r AS (SELECT p.[ID], d.[ID] AS [DocID], d.[OType], g.[Name] AS [DocName], d.[Number], d.[Date], f.[Name] AS [Addressee],
             p.[Amount], p.[MeasureCode] AS [Measure], p.[Price], l.[Name] AS [LName],
             p.[Amount] - ifnull((SELECT sum(s.[Amount]) FROM [Sales] s JOIN [Documents] sd ON sd.[GUID] = s.[DocumentGUID]
                                  WHERE s.[PurchaseID] = p.[ID] AND sd.[DocumentTypeCode] = 'SALE'), 0) AS [Rest],
             ifnull((SELECT sum(s.[Amount]) FROM [Sales] s JOIN [Documents] od ON od.[GUID] = s.[DocumentGUID]
                     WHERE s.[PurchaseID] = p.[ID] AND od.[DocumentTypeCode] = 'OFFER' AND date(ifnull(od.[PayDate], od.[Date])) >= date('now')
                       AND NOT EXISTS (SELECT 1 FROM [Sales] x WHERE x.[SourceID] = s.[ID])), 0) AS [Reserved]
           FROM [Purchases] p JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID] LEFT JOIN [DocumentGroups] g ON g.[ID] = d.[DocumentGroupID]
             LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR] LEFT JOIN [Locations] l ON l.[ID] = p.[LocationID]
           WHERE p.[GoodID] = CAST(substr(@OIDR, 9) AS INTEGER) AND d.[DocumentTypeCode] = 'PURCHASE')
SELECT 'O1000100' || r.[DocID] AS [OIDR], r.[OType], r.[DocName], r.[Number], r.[Date], r.[Addressee], r.[Amount], r.[Measure], r.[Price],
  r.[Rest], r.[Reserved], r.[LName], (SELECT [Price] FROM [Goods] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER)) AS [PriceSale], 0 AS [Total]
FROM r WHERE r.[Rest] > 0
UNION ALL
SELECT 'O0000000', NULL, 'Iš viso', NULL, NULL, NULL, ifnull(sum(r.[Rest]), 0), max(r.[Measure]), NULL, NULL, ifnull(sum(r.[Reserved]), 0),
  NULL, NULL, 1 FROM r WHERE r.[Rest] > 0
ORDER BY [Total], [Date];
