-- Stand-in procedure (BCSqlServer): the open debts on an account (broperDocumentDebtsDialog, debt covering): per document
-- (operation) and addressee of the kind or OIDR @Addressee, its sum on the @DebtSign side (1 debit, -1 credit) of
-- @Account up to @Date, less the lines on the other side that refer to the document; @AllRests 0 keeps positive rests.
-- params: @Mode, @Account, @Date, @Addressee, @DebtSign, @AllRests
SELECT 'O0201500' || o.[ID] AS [OIDR], o.[Number], o.[DateD] AS [BROperDate], o.[Comment], p.[FOIDR] AS [BRPropertiesFOIDR],
  max(p.[ShowString]) AS [BRPropertiesShowString], sum(br.[SumA]) AS [FullSum],
  sum(br.[SumA]) - ifnull((SELECT sum(b.[SumA]) FROM [BRProperties] r JOIN [BR] b ON b.[GUID] = r.[BRGUID]
    WHERE r.[FOIDR] = 'O0201500' || o.[ID] AND CASE WHEN @DebtSign = 1 THEN b.[AccountC] ELSE b.[AccountD] END = @Account), 0) AS [RestInBaseCurrency],
  ifnull((SELECT c.[Code] FROM [Firms] f JOIN [Currencies] c ON c.[ID] = f.[BaseCurrencyID] WHERE f.[IsMyFirm] = 1), '') AS [FCurrencyCode],
  0 AS [FullSumCurr], 0 AS [RestInCurrency], 1 AS [CurrencyRate]
FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
  JOIN [BRProperties] p ON p.[BRGUID] = br.[GUID] AND p.[Sign] = @DebtSign AND p.[FOIDR] LIKE @Addressee || '%' AND p.[FOIDR] NOT LIKE 'O0201500%'
WHERE CASE WHEN @DebtSign = 1 THEN br.[AccountD] ELSE br.[AccountC] END = @Account
  AND substr(br.[DateD], 1, 10) <= substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2)
GROUP BY o.[ID], p.[FOIDR]
HAVING [RestInBaseCurrency] <> 0 AND (@AllRests = 1 OR [RestInBaseCurrency] > 0)
ORDER BY o.[DateD];
