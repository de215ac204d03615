-- Stand-in procedure (BCSqlServer): the main journal (MainJournalUIO) in the base currency: per account of the chart
-- (classes and accounts GroupFlag 1 summing the lines of their sub-accounts, sub-accounts 0) the rest before @DateFrom,
-- the debit and credit turnover @DateFrom to @DateTo and the rest at the end (dates yyyyMMdd);
-- @Accounts a comma-separated list ('' all), @Addressees an addressee kind or OIDR the lines name ('' all), @HideEmpty 1
-- leaves out accounts without sums. The rows pass through [GeneralLedgerRows] for their column types.
-- params: @DateFrom, @DateTo, @Accounts, @Addressees, @HideEmpty
DELETE FROM [GeneralLedgerRows];
INSERT INTO [GeneralLedgerRows] ([Account], [AccName], [GroupFlag], [CurrCode], [RestD], [RestC], [Debit], [Credit], [SaldoD], [SaldoC])
SELECT [Account], [Name], [GroupFlag], '', max([Rest], 0), max(-[Rest], 0), [Debit], [Credit],
  max([Rest] + [Debit] - [Credit], 0), max([Credit] - [Debit] - [Rest], 0)
FROM (SELECT a.[Account], a.[Name], a.[GroupFlag],
    ifnull(sum(CASE WHEN br.[d] < @DateFrom THEN CASE WHEN br.[AccountD] LIKE a.[Account] || '%' THEN br.[SumA] ELSE 0 END
      - CASE WHEN br.[AccountC] LIKE a.[Account] || '%' THEN br.[SumA] ELSE 0 END END), 0) AS [Rest],
    ifnull(sum(CASE WHEN br.[d] >= @DateFrom AND br.[AccountD] LIKE a.[Account] || '%' THEN br.[SumA] END), 0) AS [Debit],
    ifnull(sum(CASE WHEN br.[d] >= @DateFrom AND br.[AccountC] LIKE a.[Account] || '%' THEN br.[SumA] END), 0) AS [Credit]
  FROM [BRAccountPlan] a
    LEFT JOIN (SELECT b.*, replace(substr(b.[DateD], 1, 10), '-', '') AS [d] FROM [BR] b WHERE replace(substr(b.[DateD], 1, 10), '-', '') <= @DateTo
        AND (ifnull(@Addressees, '') = '' OR EXISTS (SELECT 1 FROM [BRProperties] p WHERE p.[BRGUID] = b.[GUID] AND p.[FOIDR] LIKE @Addressees || '%'))) br
      ON br.[AccountD] LIKE a.[Account] || '%' OR br.[AccountC] LIKE a.[Account] || '%'
  WHERE ifnull(@Accounts, '') = '' OR instr(',' || @Accounts || ',', ',' || a.[Account] || ',') > 0
  GROUP BY a.[ID], a.[Account], a.[Name], a.[GroupFlag]) x
WHERE @HideEmpty = 0 OR [Rest] <> 0 OR [Debit] <> 0 OR [Credit] <> 0;
SELECT * FROM [GeneralLedgerRows] ORDER BY [Account];
