-- Stand-in procedure (BCSqlServer): the report type "Sąskaitų apyvartos" of the additional bookkeeping reports (O0200500):
-- each account's debit and credit turnover in BookkeepUI's BR lines; @AccountID: the chosen accounts' IDs ("5,7"), or ''
-- for all accounts.
-- params: @AccountID
SELECT a.[Account], a.[Name], sum(CASE WHEN b.[AccountD] = a.[Account] THEN b.[SumA] ELSE 0 END) AS [Debit],
  sum(CASE WHEN b.[AccountC] = a.[Account] THEN b.[SumA] ELSE 0 END) AS [Credit]
FROM [BRAccountPlan] a JOIN [BR] b ON a.[Account] IN (b.[AccountD], b.[AccountC])
WHERE ifnull(@AccountID, '') = '' OR ',' || @AccountID || ',' LIKE '%,' || a.[ID] || ',%'
GROUP BY a.[ID], a.[Account], a.[Name] ORDER BY a.[Account];
