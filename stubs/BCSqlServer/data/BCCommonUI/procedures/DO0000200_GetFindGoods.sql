-- Stand-in procedure (BCSqlServer): the serial numbers (TradeUI's SaleItems) of a good's sale lines that contain the text, with
-- their documents (GoodView serial numbers list: SN, GName, Number, Date, FName, Price, LName, CODE, CurrencyRate,
-- CurrencyPrice).
-- params: @OIDR, @Find
SELECT 'O1000100' || d.[ID] AS [OIDR], 'O1000100' || d.[ID] AS [DocOIDR], d.[OType], d.[DocumentTypeCode] AS [DocumentTypeCODE],
  i.[SerialNumber] AS [SN], g.[Name] AS [GName], d.[Number], d.[Date], f.[Name] AS [FName], s.[Price], l.[Name] AS [LName],
  c.[Code] AS [CODE], d.[CurrencyRate], s.[Price] AS [CurrencyPrice]
FROM [SaleItems] i JOIN [Sales] s ON s.[GUID] = i.[SaleGUID] JOIN [Documents] d ON d.[GUID] = s.[DocumentGUID]
  LEFT JOIN [DocumentGroups] g ON g.[ID] = d.[DocumentGroupID] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR]
  LEFT JOIN [Locations] l ON l.[ID] = s.[LocationID] LEFT JOIN [Currencies] c ON c.[ID] = d.[CurrencyID]
WHERE s.[GoodID] = CAST(substr(@OIDR, 9) AS INTEGER) AND i.[SerialNumber] LIKE '%' || ifnull(@Find, '') || '%'
ORDER BY d.[Date] DESC, i.[SerialNumber];
