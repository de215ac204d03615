-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for good prices (O0000600, table GoodPrices).
-- params: @OIDR
SELECT t.*, 'O0000600' || t.[ID] AS [OIDR], 'good prices' AS [Preview] FROM [GoodPrices] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
