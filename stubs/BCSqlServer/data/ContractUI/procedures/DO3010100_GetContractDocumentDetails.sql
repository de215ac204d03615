-- Stand-in procedure (BCSqlServer): the trade documents linked to a contract (ContractView's documents tab): sums with VAT from
-- their lines; the debt is the sum less the BR lines that name the document or its own BR operation (BROper.FOIDR) as the debt they cover.
-- A sale is OType DINV, a purchase CINV (the invoices whose sums ContractView's actual info adds up).
-- params: @OIDR
SELECT d.[ID], l.[OIDR], CASE d.[OType] WHEN 'SALE' THEN 'DINV' WHEN 'PURCHASE' THEN 'CINV' ELSE d.[OType] END AS [OType], trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')) AS [Preview], ifnull(g.[Name], '') AS [DocGroupName],
  d.[Date], ifnull(f.[Name], '') AS [FirmName], ifnull(s.[DocumentSum], 0) AS [DocumentSum], ifnull(s.[DocumentVAT], 0) AS [DocumentVAT],
  ifnull(s.[DocumentSum], 0) - ifnull((SELECT sum(b.[SumA]) FROM [BR] b WHERE b.[GUID] IN (SELECT p.[BRGUID] FROM [BRProperties] p
    WHERE p.[FOIDR] = l.[OIDR] OR p.[FOIDR] IN (SELECT 'O0201500' || o.[ID] FROM [BROper] o WHERE o.[FOIDR] = l.[OIDR]))), 0) AS [DocumentDebt], l.[ID] AS [LinkID], d.[DocumentGroupID] AS [GroupID]
FROM [ContractDocuments] l JOIN [Contracts] c ON c.[GUID] = l.[ContractGUID] JOIN [Documents] d ON 'O1000100' || d.[ID] = l.[OIDR]
  LEFT JOIN [DocumentGroups] g ON g.[ID] = d.[DocumentGroupID] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = d.[AddresseeOIDR]
  LEFT JOIN (SELECT [DocumentGUID], round(sum([SumA] * (1 + ifnull([VATFactor], 0) / 100.0)), 2) AS [DocumentSum],
               round(sum([SumA] * ifnull([VATFactor], 0) / 100.0), 2) AS [DocumentVAT]
             FROM (SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Purchases] UNION ALL SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Sales])
             GROUP BY [DocumentGUID]) s ON s.[DocumentGUID] = d.[GUID]
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY d.[Date], l.[ID];
