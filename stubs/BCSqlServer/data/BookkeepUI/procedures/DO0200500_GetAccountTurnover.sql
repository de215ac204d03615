-- Stand-in procedure (BCSqlServer): the turnover of an account (and its sub-accounts) @DateFrom to @DateTo (yyyyMMdd)
-- (AccountTurnOverLedgerUIO, the cash journal): one row per BR line and side the account is on, with the
-- corresponding account, the sums on that side, and the addressees of both sides; @Addressee ('' all) as in the rests;
-- through [AccountTurnoverRows] for the column types. The number of an operation saved without one is ''.
-- params: @Account, @DateFrom, @DateTo, @Addressee
DELETE FROM [AccountTurnoverRows];
INSERT INTO [AccountTurnoverRows]
SELECT br.[ID] AS [BRID], ifnull(o.[Number], '') AS [Number], 'O0201500' || o.[ID] AS [BROperOIDR], o.[FOIDR] AS [BROperFOIDR], '' AS [Parameters],
  o.[Comment], o.[DateD], br.[DateD] AS [BRDate], s.[Sign],
  CASE s.[Sign] WHEN 1 THEN br.[AccountD] ELSE br.[AccountC] END AS [Account],
  CASE s.[Sign] WHEN 1 THEN br.[AccountC] ELSE br.[AccountD] END AS [AccountCorresp],
  CASE s.[Sign] WHEN 1 THEN br.[SumA] ELSE 0 END AS [SumD], CASE s.[Sign] WHEN 1 THEN ifnull(br.[CurrSumD], 0) ELSE 0 END AS [SumCurrD],
  CASE s.[Sign] WHEN 1 THEN ifnull(br.[CurrCodeD], '') ELSE '' END AS [CurrCodeD],
  CASE s.[Sign] WHEN -1 THEN br.[SumA] ELSE 0 END AS [SumC], CASE s.[Sign] WHEN -1 THEN ifnull(br.[CurrSumC], 0) ELSE 0 END AS [SumCurrC],
  CASE s.[Sign] WHEN -1 THEN ifnull(br.[CurrCodeC], '') ELSE '' END AS [CurrCodeC],
  (SELECT group_concat(p.[ShowString], '#') FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[Sign] = s.[Sign]) AS [AddrByAcc],
  (SELECT min(p.[FOIDR]) FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[Sign] = s.[Sign]) AS [AddrByAccFOIDR],
  (SELECT group_concat(p.[ShowString], '#') FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[Sign] = -s.[Sign]) AS [AddrByCoresp],
  (SELECT min(p.[FOIDR]) FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[Sign] = -s.[Sign]) AS [AddrByCorespFOIDR]
FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID] JOIN (SELECT 1 AS [Sign] UNION ALL SELECT -1) s
  ON CASE s.[Sign] WHEN 1 THEN br.[AccountD] ELSE br.[AccountC] END LIKE @Account || '%'
WHERE replace(substr(br.[DateD], 1, 10), '-', '') BETWEEN @DateFrom AND @DateTo
  AND (ifnull(@Addressee, '') = '' OR EXISTS (SELECT 1 FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[FOIDR] LIKE @Addressee || '%'))
ORDER BY br.[DateD], o.[Number], br.[ID];
SELECT * FROM [AccountTurnoverRows] ORDER BY [BRDate], [Number], [BRID];
