-- Stand-in procedure (BCSqlServer): the firms that keep an account in the bank (BankView list: Preview, OIDR).
-- params: @OIDR
SELECT DISTINCT f.[ID], 'O0000100' || f.[ID] AS [OIDR], f.[Name] AS [Preview] FROM [Accounts] a JOIN [Firms] f ON 'O0000100' || f.[ID] = a.[FOIDR]
WHERE 'O0000300' || a.[BankID] = @OIDR ORDER BY f.[Name];
