-- Stand-in procedure (BCSqlServer): the firm's activities (FirmView list: Preview, OIDR of O0002500).
-- params: @OIDR
SELECT a.*, 'O0002500' || a.[ID] AS [OIDR], a.[Name] AS [Preview] FROM [FirmActivities] a
WHERE 'O0000100' || a.[FirmID] = @OIDR ORDER BY a.[ID];
