-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference discount types (O0001610, table DiscountTypes).
-- params: @OIDR
SELECT t.*, 'O0001610' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [DiscountTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
