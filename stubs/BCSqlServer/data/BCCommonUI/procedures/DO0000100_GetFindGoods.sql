-- Stand-in procedure (BCSqlServer): the goods lines (TradeUI's Purchases and Sales) of the trade documents addressed to a firm
-- whose good's name contains the text (FirmView goods list: GoodName, Comment, Number, Date, Amount; OType the document's).
-- params: @OIDR, @Find
SELECT 'O0000200' || g.[ID] AS [OIDR], 'O1000100' || d.[ID] AS [DocOIDR], d.[OType], g.[Name] AS [GoodName], l.[Comment], d.[Number],
  d.[Date], l.[Amount]
FROM [Documents] d JOIN (SELECT [DocumentGUID], [GoodID], [Comment], [Amount] FROM [Purchases] UNION ALL
                         SELECT [DocumentGUID], [GoodID], [Comment], [Amount] FROM [Sales]) l ON l.[DocumentGUID] = d.[GUID]
  JOIN [Goods] g ON g.[ID] = l.[GoodID]
WHERE d.[AddresseeOIDR] = @OIDR AND g.[Name] LIKE '%' || ifnull(@Find, '') || '%'
ORDER BY d.[Date] DESC, g.[Name];
