-- Stand-in procedure (BCSqlServer): a task's states (ContactTaskUIO depended source) with the state's code and name and the manager's name.
-- params: @OIDR
SELECT ts.*, s.[Code] AS [StatusTypeCode], s.[Name] AS [StatusTypeName], m.[Name] || ' ' || m.[LastName] AS [ManagerName]
FROM [CRMContactTaskStatuses] ts JOIN [CRMContactTasks] t ON t.[GUID] = ts.[TaskGUID] LEFT JOIN [CRMContactStatusTypes] s ON s.[ID] = ts.[StatusTypeID]
  LEFT JOIN [Users] m ON m.[ID] = ts.[TargetManagerID]
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[Code];
