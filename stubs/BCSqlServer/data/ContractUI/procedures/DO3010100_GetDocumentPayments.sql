-- Stand-in procedure (BCSqlServer): the payments of a contract's trade documents (ContractView's payment documents tab): each sale or
-- purchase linked to the contract or whose BR operation names the contract (SortOrder 0: its sum with VAT and the debt left), then the
-- BR operations that pay it (SortOrder 1, ParentOIDR the document): their lines that name the document or its own BR operation
-- (BROper.FOIDR = the document) as the debt they cover, in the base currency. DocumentID keeps a document's payments under it.
-- params: @OIDR
WITH [doc] AS (SELECT d.*, 'O1000100' || d.[ID] AS [DocOIDR], ifnull((SELECT round(sum(x.[SumA] * (1 + ifnull(x.[VATFactor], 0) / 100.0)), 2)
      FROM (SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Purchases] UNION ALL SELECT [DocumentGUID], [SumA], [VATFactor] FROM [Sales]) x
      WHERE x.[DocumentGUID] = d.[GUID]), 0) AS [DocSum]
    FROM [Documents] d JOIN [Contracts] c ON c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER)
    WHERE d.[DocumentTypeCode] IN ('SALE', 'PURCHASE') AND ('O1000100' || d.[ID] IN (SELECT l.[OIDR] FROM [ContractDocuments] l WHERE l.[ContractGUID] = c.[GUID])
      OR EXISTS (SELECT 1 FROM [BROper] o JOIN [BR] b ON b.[BROperGUID] = o.[GUID] JOIN [BRProperties] p ON p.[BRGUID] = b.[GUID]
        WHERE o.[FOIDR] = 'O1000100' || d.[ID] AND p.[FOIDR] = @OIDR))),
  [pay] AS (SELECT doc.[ID] AS [DocID], doc.[DocOIDR], o.[ID], o.[Number], o.[DateD], o.[Comment], sum(br.[SumA]) AS [SumA]
    FROM [doc] JOIN [BR] br ON br.[GUID] IN (SELECT p.[BRGUID] FROM [BRProperties] p WHERE p.[FOIDR] = doc.[DocOIDR]
      OR p.[FOIDR] IN (SELECT 'O0201500' || x.[ID] FROM [BROper] x WHERE x.[FOIDR] = doc.[DocOIDR])) JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
    GROUP BY doc.[ID], o.[ID])
SELECT doc.[DocOIDR] AS [OIDR], NULL AS [ParentOIDR], trim(ifnull(doc.[Serija], '') || ' ' || ifnull(doc.[Number], '')) AS [Preview], doc.[Date],
  doc.[PayDate], doc.[DocSum] AS [SumA], doc.[DocSum] - ifnull((SELECT sum(pay.[SumA]) FROM [pay] WHERE pay.[DocID] = doc.[ID]), 0) AS [DocumentDebt],
  ifnull(cu.[Code], '') AS [CurrCode], doc.[DocumentTypeCode], 0 AS [SortOrder], ifnull(doc.[Info], '') AS [info], doc.[ID] AS [DocumentID]
FROM [doc] LEFT JOIN [Currencies] cu ON cu.[ID] = doc.[CurrencyID]
UNION ALL
SELECT 'O0201500' || pay.[ID], pay.[DocOIDR], pay.[Number], pay.[DateD], NULL, pay.[SumA], NULL,
  ifnull((SELECT c.[Code] FROM [Firms] f JOIN [Currencies] c ON c.[ID] = f.[BaseCurrencyID] WHERE f.[IsMyFirm] = 1), ''), 'O0201500', 1,
  ifnull(pay.[Comment], ''), pay.[DocID]
FROM [pay]
ORDER BY [DocumentID], [SortOrder], [Date];
