-- Stand-in procedure (BCSqlServer): the purchases and payments journal (PurchaseAndPaymentJournalUIO): the documents (operations) booked to the
-- credit of the accounts @Accounts (comma-separated; '' the chart's accounts with the property SUPPLIERS) per client (that
-- line's addressee), dated @DateFrom to @DateTo (yyyyMMdd), with their payments in the period (lines on the other side of
-- those accounts that refer to the document) as negative SumA with PaymentDate and the payment as the related document;
-- debt is the document's rest before the period, all in the base currency. @ClientOIDR ('' all); @PaymentMode not applied.
-- Through [DebtsJournalRows] for the column types (the sums as decimals).
-- params: @DateFrom, @DateTo, @Accounts, @ClientOIDR, @PaymentMode
DELETE FROM [DebtsJournalRows];
INSERT INTO [DebtsJournalRows]
SELECT 'O0201500' || o.[ID] AS [OIDR], o.[DateD], o.[Number] AS [Nr], o.[Comment], p.[FOIDR] AS [ClientOIDR], p.[ShowString] AS [ClientName],
  CASE WHEN substr(o.[DateD], 1, 10) < [From] THEN br.[SumA] ELSE 0 END AS [debt],
  CASE WHEN substr(o.[DateD], 1, 10) < [From] THEN br.[SumA] ELSE 0 END AS [debtCurr],
  CASE WHEN substr(o.[DateD], 1, 10) < [From] THEN 0 ELSE br.[SumA] END AS [SumA],
  CASE WHEN substr(o.[DateD], 1, 10) < [From] THEN 0 ELSE br.[SumA] END AS [SumCurr], [CurrCode],
  NULL AS [PaymentDate], NULL AS [RelatedOIDR], NULL AS [RelatedDateD], NULL AS [RelatedNr], NULL AS [RelatedComment]
FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
  JOIN [BRProperties] p ON p.[BRGUID] = br.[GUID] AND p.[Sign] = -1 AND p.[FOIDR] NOT LIKE 'O0201500%'
  JOIN (SELECT substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2) AS [From],
    substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2) AS [To],
    ifnull((SELECT c.[Code] FROM [Firms] f JOIN [Currencies] c ON c.[ID] = f.[BaseCurrencyID] WHERE f.[IsMyFirm] = 1), '') AS [CurrCode]) d
WHERE substr(o.[DateD], 1, 10) <= [To] AND (ifnull(@ClientOIDR, '') = '' OR p.[FOIDR] = @ClientOIDR)
  AND CASE WHEN ifnull(@Accounts, '') = '' THEN br.[AccountC] IN (SELECT a.[Account] FROM [BRAccountPlan] a
    JOIN [BRAProperties] q ON q.[ID] = a.[BRAPropertyID] WHERE q.[Code] = 'SUPPLIERS') ELSE instr(',' || @Accounts || ',', ',' || br.[AccountC] || ',') > 0 END
UNION ALL
SELECT 'O0201500' || o.[ID], o.[DateD], o.[Number], o.[Comment], p.[FOIDR], p.[ShowString],
  CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN -pb.[SumA] ELSE 0 END, CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN -pb.[SumA] ELSE 0 END,
  CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN 0 ELSE -pb.[SumA] END, CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN 0 ELSE -pb.[SumA] END,
  [CurrCode], CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN NULL ELSE po.[DateD] END,
  CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN NULL ELSE 'O0201500' || po.[ID] END,
  CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN NULL ELSE po.[DateD] END,
  CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN NULL ELSE po.[Number] END,
  CASE WHEN substr(po.[DateD], 1, 10) < [From] THEN NULL ELSE po.[Comment] END
FROM [BR] pb JOIN [BROper] po ON po.[GUID] = pb.[BROperGUID]
  JOIN [BRProperties] r ON r.[BRGUID] = pb.[GUID] AND r.[Sign] = 1 AND r.[FOIDR] LIKE 'O0201500%'
  JOIN [BROper] o ON 'O0201500' || o.[ID] = r.[FOIDR]
  JOIN [BRProperties] p ON p.[BRGUID] = pb.[GUID] AND p.[Sign] = 1 AND p.[FOIDR] NOT LIKE 'O0201500%'
  JOIN (SELECT substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2) AS [From],
    substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2) AS [To],
    ifnull((SELECT c.[Code] FROM [Firms] f JOIN [Currencies] c ON c.[ID] = f.[BaseCurrencyID] WHERE f.[IsMyFirm] = 1), '') AS [CurrCode]) d
WHERE substr(po.[DateD], 1, 10) <= [To] AND (ifnull(@ClientOIDR, '') = '' OR p.[FOIDR] = @ClientOIDR)
  AND CASE WHEN ifnull(@Accounts, '') = '' THEN pb.[AccountD] IN (SELECT a.[Account] FROM [BRAccountPlan] a
    JOIN [BRAProperties] q ON q.[ID] = a.[BRAPropertyID] WHERE q.[Code] = 'SUPPLIERS') ELSE instr(',' || @Accounts || ',', ',' || pb.[AccountD] || ',') > 0 END;
SELECT * FROM [DebtsJournalRows];
