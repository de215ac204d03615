-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference pack categories (O0001632, table GoodPackCategories).
-- params: @OIDR
SELECT t.*, 'O0001632' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [GoodPackCategories] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
