-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for firm addresses (O0002000, table FirmAddresses).
-- params: @OIDR
SELECT t.*, 'O0002000' || t.[ID] AS [OIDR], t.[Street] AS [Preview] FROM [FirmAddresses] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
