-- Stand-in procedure (BCSqlServer): goods sold from a purchase whose stock account differs between the two documents
-- (CheckConsistencyView: name, number, AccountD, AccountC): the credit account of the sale's entries (TradeUI's documents
-- posted to BookkeepUI's BR lines, Documents.BROperGUID) made by its group's GOOD template, against the debit account of the
-- purchase's entries made by its group's GOOD template (DocumentGroupTemplateSets).
WITH e AS (SELECT d.[ID] AS [DocID], b.[AccountD], b.[AccountC] FROM [Documents] d
           JOIN [DocumentGroupTemplateSets] t ON t.[TemplateSection] = 'O1000200' || d.[DocumentGroupID] AND t.[Code] = 'GOOD'
           JOIN [BR] b ON b.[BROperGUID] = d.[BROperGUID] AND b.[BRTemplateOIDR] = 'O0201600' || t.[BRTemplateID])
SELECT DISTINCT g.[Name] AS [name], sd.[Number] AS [number], pe.[AccountD], se.[AccountC], 'O1000100' || sd.[ID] AS [OIDR],
  'O1000100' || pd.[ID] AS [OIDR1]
FROM [Sales] s JOIN [Documents] sd ON sd.[GUID] = s.[DocumentGUID] AND sd.[DocumentTypeCode] = 'SALE' JOIN [Goods] g ON g.[ID] = s.[GoodID]
  JOIN [Purchases] p ON p.[ID] = s.[PurchaseID] JOIN [Documents] pd ON pd.[GUID] = p.[DocumentGUID]
  JOIN e se ON se.[DocID] = sd.[ID] JOIN e pe ON pe.[DocID] = pd.[ID]
WHERE se.[AccountC] <> pe.[AccountD]
ORDER BY g.[Name], sd.[Number];
