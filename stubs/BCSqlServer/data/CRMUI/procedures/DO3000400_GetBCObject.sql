-- Stand-in procedure (BCSqlServer): a CRM task (O3000400) by its OIDR ('' for a new one), with its manager's name (ContactTaskView).
-- params: @OIDR
SELECT t.*, 'O3000400' || t.[ID] AS [OIDR], t.[Description] AS [Preview], m.[Name] || ' ' || m.[LastName] AS [ManagerName]
FROM [CRMContactTasks] t LEFT JOIN [Users] m ON m.[ID] = t.[ManagerID] WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
