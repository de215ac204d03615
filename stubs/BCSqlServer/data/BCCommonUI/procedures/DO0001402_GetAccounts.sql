-- Stand-in procedure (BCSqlServer): the bank accounts and cards of one of the persons (PersonalView list: AccountNumber,
-- BankName, CardType, CardNumber, ValidFrom, ValidTo, OIDR of O0000500).
-- params: @OIDR
SELECT a.*, 'O0000500' || a.[ID] AS [OIDR], b.[Name] AS [BankName] FROM [Accounts] a LEFT JOIN [Banks] b ON b.[ID] = a.[BankID]
WHERE a.[FOIDR] = @OIDR ORDER BY a.[ID];
