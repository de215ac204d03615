-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference VAT tariffs (O0001629, table VATTariffs).
-- params: @OIDR
SELECT t.*, 'O0001629' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [VATTariffs] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
