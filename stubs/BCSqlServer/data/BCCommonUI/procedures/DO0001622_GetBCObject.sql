-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference address types (O0001622, table FirmAddressTypes).
-- params: @OIDR
SELECT t.*, 'O0001622' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [FirmAddressTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
