-- Stand-in procedure (BCSqlServer): the clients (of the kind @ClientType, O0000100 firms) with debts on the date
-- (BROperDebtAdjustmentListView): their debt on the buyers' accounts @DebtAccounts and ours on @OwnAccounts, with the
-- last act made for them (Date, AdjustmentOIDR).
-- params: @Date, @OwnAccounts, @DebtAccounts, @ClientType, @ClientGroupOIDR
SELECT p.[FOIDR] AS [ClientOIDR], max(p.[ShowString]) AS [ClientPreview],
  sum(CASE WHEN instr(',' || @DebtAccounts || ',', ',' || br.[AccountD] || ',') > 0 THEN br.[SumA] ELSE 0 END
    - CASE WHEN instr(',' || @DebtAccounts || ',', ',' || br.[AccountC] || ',') > 0 THEN br.[SumA] ELSE 0 END) AS [ClientDebt],
  sum(CASE WHEN instr(',' || @OwnAccounts || ',', ',' || br.[AccountC] || ',') > 0 THEN br.[SumA] ELSE 0 END
    - CASE WHEN instr(',' || @OwnAccounts || ',', ',' || br.[AccountD] || ',') > 0 THEN br.[SumA] ELSE 0 END) AS [MeDebt],
  a.[Date], 'O0202600' || a.[ID] AS [AdjustmentOIDR]
FROM [BRProperties] p JOIN [BR] br ON br.[GUID] = p.[BRGUID]
  LEFT JOIN [BROperDebtAdjustments] a ON a.[ID] = (SELECT max([ID]) FROM [BROperDebtAdjustments] WHERE [ClientOIDR] = p.[FOIDR])
WHERE p.[FOIDR] LIKE @ClientType || '_%'
  AND substr(br.[DateD], 1, 10) <= substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2)
GROUP BY p.[FOIDR], a.[ID]
HAVING [ClientDebt] <> 0 OR [MeDebt] <> 0;
