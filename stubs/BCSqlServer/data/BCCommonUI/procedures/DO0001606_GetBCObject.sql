-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference units of measure (O0001606, table Measures).
-- params: @OIDR
SELECT t.*, 'O0001606' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [Measures] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
