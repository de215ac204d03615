-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference pack types (O0001633, table GoodPackTypes).
-- params: @OIDR
SELECT t.*, 'O0001633' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [GoodPackTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
