-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for persons' addresses (O0002600, table UserAddresses).
-- params: @OIDR
SELECT t.*, 'O0002600' || t.[ID] AS [OIDR], t.[Street] AS [Preview] FROM [UserAddresses] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
