-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference destinations (O0001601, table BRDestinations).
-- params: @OIDR
SELECT t.*, 'O0001601' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [BRDestinations] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
