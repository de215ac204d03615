-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference price types (O0001611, table GoodPriceTypes).
-- params: @OIDR
SELECT t.*, 'O0001611' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [GoodPriceTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
