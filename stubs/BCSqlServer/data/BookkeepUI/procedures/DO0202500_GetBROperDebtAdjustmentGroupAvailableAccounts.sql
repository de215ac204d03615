-- Stand-in procedure (BCSqlServer): the accounts debts can be reconciled on: buyers' accounts (IsDebt 1) and
-- suppliers' accounts (IsDebt 0) of the chart (Account, Name, IsDebt).
-- params: @OIDR
SELECT a.[Account], a.[Name], CASE p.[Code] WHEN 'BUYERS' THEN 1 ELSE 0 END AS [IsDebt]
FROM [BRAccountPlan] a JOIN [BRAProperties] p ON p.[ID] = a.[BRAPropertyID]
WHERE p.[Code] IN ('BUYERS', 'SUPPLIERS') ORDER BY a.[Account];
