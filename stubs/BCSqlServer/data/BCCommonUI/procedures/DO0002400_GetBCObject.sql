-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for firm managers (O0002400, table FirmServers).
-- params: @OIDR
SELECT t.*, 'O0002400' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [FirmServers] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
