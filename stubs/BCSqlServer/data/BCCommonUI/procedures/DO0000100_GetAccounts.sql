-- Stand-in procedure (BCSqlServer): the firm's bank accounts (FirmView, ContractUIO: Number, BankName, Code = the bank's,
-- MainAccountFlag, OIDR).
-- params: @OIDR
SELECT a.*, 'O0000500' || a.[ID] AS [OIDR], a.[AccountNumber] AS [Number], b.[Name] AS [BankName], b.[Code]
FROM [Accounts] a LEFT JOIN [Banks] b ON b.[ID] = a.[BankID] WHERE a.[FOIDR] = @OIDR ORDER BY a.[ID];
