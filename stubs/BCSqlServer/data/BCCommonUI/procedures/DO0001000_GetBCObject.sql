-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for good packs (O0001000, table GoodPacks).
-- params: @OIDR
SELECT t.*, 'O0001000' || t.[ID] AS [OIDR], 'good packs' AS [Preview] FROM [GoodPacks] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
