-- Stand-in procedure (BCSqlServer): an employee's bank accounts (O0000500 rows owned by the user's OIDR) as the card lists them.
-- params: @OIDR
SELECT a.[ID], 'O0000500' || a.[ID] AS [OIDR], a.[AccountNumber], b.[Name] AS [BankName], NULL AS [CardType], NULL AS [CardNumber],
  NULL AS [ValidFrom], NULL AS [ValidTo]
FROM [Accounts] a LEFT JOIN [Banks] b ON b.[ID] = a.[BankID] WHERE a.[FOIDR] = 'O0001401' || substr(@OIDR, 9) ORDER BY a.[ID];
