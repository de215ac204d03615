-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for the reference stock template kinds (O0001613, table GoodBRTemplateTypes).
-- params: @OIDR
SELECT t.*, 'O0001613' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [GoodBRTemplateTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
