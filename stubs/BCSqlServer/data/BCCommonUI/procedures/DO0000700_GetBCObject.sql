-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for minimal amounts (O0000700, table GoodMinAmounts).
-- params: @OIDR
SELECT t.*, 'O0000700' || t.[ID] AS [OIDR], 'minimal amounts' AS [Preview] FROM [GoodMinAmounts] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
