-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for bank accounts (O0000500, table Accounts).
-- params: @OIDR
SELECT t.*, 'O0000500' || t.[ID] AS [OIDR], t.[AccountNumber] AS [Preview] FROM [Accounts] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
