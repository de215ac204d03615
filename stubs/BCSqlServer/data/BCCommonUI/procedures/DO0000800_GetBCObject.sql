-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for a good's BR template of a kind (O0000800, table GoodBRTemplates).
-- params: @OIDR
SELECT t.*, 'O0000800' || t.[ID] AS [OIDR], k.[Name] AS [Preview] FROM [GoodBRTemplates] t LEFT JOIN [GoodBRTemplateTypes] k ON k.[ID] = t.[GoodBRTemplateTypeID]
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
