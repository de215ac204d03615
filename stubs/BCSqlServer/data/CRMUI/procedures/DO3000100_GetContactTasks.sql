-- Stand-in procedure (BCSqlServer): a contact's tasks (ContactView task lists), with type, last state and managers' names; a task saved
-- from its dialog keeps Completed NULL (the client inserts every column), which counts as not completed (the card's open tasks).
-- params: @OIDR
SELECT t.[ID], t.[GUID], t.[ContactID], t.[TaskTypeID], t.[Description], t.[PlanDate], t.[Priority], t.[ManagerID], t.[TargetManagerID],
  ifnull(t.[Completed], 0) AS [Completed], t.[UserRead], t.[LinkedTaskID], t.[Date], t.[CompleteDate], t.[ObjectID], t.[ObjectComment],
  'O3000400' || t.[ID] AS [OIDR], 'Contact' AS [OType], ty.[Name] AS [TaskTypeName],
  (SELECT s.[Name] FROM [CRMContactTaskStatuses] ts JOIN [CRMContactStatusTypes] s ON s.[ID] = ts.[StatusTypeID] WHERE ts.[TaskGUID] = t.[GUID] AND ts.[Date] IS NOT NULL ORDER BY ts.[Date] DESC LIMIT 1) AS [StatusTypeName],
  m.[Name] AS [ManagerName], tm.[Name] AS [TargetManagerName]
FROM [CRMContactTasks] t LEFT JOIN [CRMContactTypes] ty ON ty.[ID] = t.[TaskTypeID] LEFT JOIN [Users] m ON m.[ID] = t.[ManagerID]
  LEFT JOIN [Users] tm ON tm.[ID] = t.[TargetManagerID]
WHERE t.[ContactID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY t.[PlanDate];
