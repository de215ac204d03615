-- Stand-in procedure (BCSqlServer): the offers (TradeUI's OFFER documents, their lines in Sales) that reserve a good: those
-- whose line no sale has taken over yet (Sales.SourceID) and whose reservation (PayDate) has not passed (GoodView reservations:
-- Number, Date, Addressee, Amount, Price, Suma, PayDate).
-- params: @OIDR
SELECT 'O1000100' || d.[ID] AS [OIDR], d.[Number], d.[Date], f.[Name] AS [Addressee], s.[Amount], s.[Price], s.[SumA] AS [Suma], d.[PayDate]
FROM [Sales] s JOIN [Documents] d ON d.[GUID] = s.[DocumentGUID] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR]
WHERE s.[GoodID] = CAST(substr(@OIDR, 9) AS INTEGER) AND d.[DocumentTypeCode] = 'OFFER'
  AND NOT EXISTS (SELECT 1 FROM [Sales] x WHERE x.[SourceID] = s.[ID]) AND date(ifnull(d.[PayDate], d.[Date])) >= date('now')
ORDER BY d.[Date];
