-- Stand-in procedure (BCSqlServer): the firm's bank accounts (FirmView: Number, BankName, MainAccountFlag, OIDR).
-- params: @OIDR
SELECT a.*, 'O0000500' || a.[ID] AS [OIDR], a.[AccountNumber] AS [Number], b.[Name] AS [BankName]
FROM [Accounts] a LEFT JOIN [Banks] b ON b.[ID] = a.[BankID] WHERE a.[FOIDR] = @OIDR ORDER BY a.[ID];
