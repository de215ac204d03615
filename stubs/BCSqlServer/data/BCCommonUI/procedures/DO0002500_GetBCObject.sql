-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for firm activities (O0002500, table FirmActivities).
-- params: @OIDR
SELECT t.*, 'O0002500' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [FirmActivities] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
