-- Stand-in procedure (BCSqlServer): the payments made under a contract (ContractView's payment fact tab and the plan's fact to a date):
-- per BR operation, its lines that name as the debt they cover (BRProperties.FOIDR) a trade document of the type @Type (SALE for a
-- sale contract, PURCHASE) linked to the contract or whose BR operation names the contract, or that document's own BR operation
-- (BROper.FOIDR = the document); SumA and Suma in the base currency.
-- params: @OIDR, @Type
WITH [doc] AS (SELECT 'O1000100' || d.[ID] AS [DocOIDR] FROM [Documents] d JOIN [Contracts] c ON c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER)
    WHERE d.[DocumentTypeCode] = @Type AND ('O1000100' || d.[ID] IN (SELECT l.[OIDR] FROM [ContractDocuments] l WHERE l.[ContractGUID] = c.[GUID])
      OR EXISTS (SELECT 1 FROM [BROper] o JOIN [BR] b ON b.[BROperGUID] = o.[GUID] JOIN [BRProperties] p ON p.[BRGUID] = b.[GUID]
        WHERE o.[FOIDR] = 'O1000100' || d.[ID] AND p.[FOIDR] = @OIDR)))
SELECT o.[DateD], o.[Number] AS [DocNumber], sum(br.[SumA]) AS [SumA], sum(br.[SumA]) AS [Suma],
  ifnull((SELECT c.[Code] FROM [Firms] f JOIN [Currencies] c ON c.[ID] = f.[BaseCurrencyID] WHERE f.[IsMyFirm] = 1), '') AS [CurrCode],
  ifnull(o.[Comment], '') AS [Info]
FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
WHERE br.[GUID] IN (SELECT p.[BRGUID] FROM [BRProperties] p JOIN [doc] ON p.[FOIDR] = doc.[DocOIDR]
  OR p.[FOIDR] IN (SELECT 'O0201500' || x.[ID] FROM [BROper] x WHERE x.[FOIDR] = doc.[DocOIDR]))
GROUP BY o.[ID] ORDER BY o.[DateD], o.[ID];
