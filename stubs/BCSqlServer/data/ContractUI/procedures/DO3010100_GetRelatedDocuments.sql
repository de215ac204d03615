-- Stand-in procedure (BCSqlServer): the trade documents with a reference to a contract ("Dokumentai su nuoroda" of ContractView): those
-- whose BR operation (BROper.FOIDR = the document) names the contract as an addressee (a document's CONTRACTS property); RelatedOIDR is
-- the document, as the linked documents' OIDR; sums with VAT from their lines, the debt less the lines that name the document or its
-- BR operation as the debt they cover. A sale is OType DINV, a purchase CINV (as in GetContractDocumentDetails).
-- params: @OIDR
SELECT d.[ID], 'O1000100' || d.[ID] AS [OIDR], 'O1000100' || d.[ID] AS [RelatedOIDR],
  CASE d.[OType] WHEN 'SALE' THEN 'DINV' WHEN 'PURCHASE' THEN 'CINV' ELSE d.[OType] END AS [OType],
  trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')) AS [Preview], ifnull(g.[Name], '') AS [DocGroupName], d.[Date],
  ifnull(f.[Name], '') AS [FirmName], ifnull(s.[DocumentSum], 0) AS [DocumentSum],
  ifnull(s.[DocumentSum], 0) - ifnull((SELECT sum(b.[SumA]) FROM [BR] b WHERE b.[GUID] IN (SELECT p.[BRGUID] FROM [BRProperties] p
    WHERE p.[FOIDR] = 'O1000100' || d.[ID] OR p.[FOIDR] IN (SELECT 'O0201500' || o.[ID] FROM [BROper] o WHERE o.[FOIDR] = 'O1000100' || d.[ID]))), 0) AS [DocumentDebt],
  d.[DocumentGroupID] AS [GroupID]
FROM [Documents] d LEFT JOIN [DocumentGroups] g ON g.[ID] = d.[DocumentGroupID] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR]
  LEFT JOIN (SELECT [DocumentGUID], round(sum([SumA] * (1 + ifnull([VATFactor], 0) / 100.0)), 2) AS [DocumentSum]
             FROM (SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Purchases] UNION ALL SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Sales])
             GROUP BY [DocumentGUID]) s ON s.[DocumentGUID] = d.[GUID]
WHERE EXISTS (SELECT 1 FROM [BROper] o JOIN [BR] b ON b.[BROperGUID] = o.[GUID] JOIN [BRProperties] p ON p.[BRGUID] = b.[GUID]
  WHERE o.[FOIDR] = 'O1000100' || d.[ID] AND p.[FOIDR] = @OIDR)
ORDER BY d.[Date], d.[ID];
