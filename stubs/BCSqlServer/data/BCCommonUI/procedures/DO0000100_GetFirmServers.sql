-- Stand-in procedure (BCSqlServer): the firm's responsible managers (FirmView list: Name, OIDR of O0002400).
-- params: @OIDR
SELECT s.*, 'O0002400' || s.[ID] AS [OIDR] FROM [FirmServers] s WHERE 'O0000100' || s.[FirmID] = @OIDR ORDER BY s.[ID];
