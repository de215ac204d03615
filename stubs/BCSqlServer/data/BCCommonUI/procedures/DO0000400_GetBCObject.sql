-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for good units (O0000400, table GoodMeasures).
-- params: @OIDR
SELECT t.*, 'O0000400' || t.[ID] AS [OIDR], 'good units' AS [Preview] FROM [GoodMeasures] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
