-- Stand-in procedure (BCSqlServer): the documents (operations) that make a client's debts on a date (debt adjustment
-- act details): per operation the balance of its lines naming the client on the buyers' accounts @AccountsD (DebtD,
-- debit minus credit) and on the suppliers' accounts @AccountsC (DebtC, credit minus debit); comma-separated lists.
-- params: @Date, @AccountsC, @AccountsD, @ClientOIDR
SELECT 'O0201500' || o.[ID] AS [OIDR], o.[FOIDR], o.[Number], o.[DateD], NULL AS [CurrCodeD], NULL AS [CurrSumD], NULL AS [CurrCodeC],
  NULL AS [CurrSumC],
  sum(CASE WHEN instr(',' || @AccountsD || ',', ',' || br.[AccountD] || ',') > 0 THEN br.[SumA] ELSE 0 END
    - CASE WHEN instr(',' || @AccountsD || ',', ',' || br.[AccountC] || ',') > 0 THEN br.[SumA] ELSE 0 END) AS [DebtD],
  sum(CASE WHEN instr(',' || @AccountsC || ',', ',' || br.[AccountC] || ',') > 0 THEN br.[SumA] ELSE 0 END
    - CASE WHEN instr(',' || @AccountsC || ',', ',' || br.[AccountD] || ',') > 0 THEN br.[SumA] ELSE 0 END) AS [DebtC]
FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
WHERE EXISTS (SELECT 1 FROM [BRProperties] p WHERE p.[BRGUID] = br.[GUID] AND p.[FOIDR] = @ClientOIDR)
  AND substr(br.[DateD], 1, 10) <= substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2)
GROUP BY o.[ID], o.[FOIDR], o.[Number], o.[DateD]
HAVING [DebtD] <> 0 OR [DebtC] <> 0
ORDER BY o.[DateD];
