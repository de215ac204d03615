-- Stand-in procedure (BCSqlServer): the client centre's tasks (ContactCenterView): each contact with its tasks; @OIDR '' (all), a firm's
-- OIDR (its contacts) or a user's OIDR (tasks aimed at the user); @Completed Null (all), 1 or 0. A contact or task saved from its card
-- keeps Completed NULL (the client inserts every column), which counts as not completed.
-- params: @OIDR, @Completed, @ObjectOIDR, @UserName, @CultureName
SELECT 'O3000100' || c.[ID] AS [OIDR], c.[OType], t.[ID] AS [TaskID], p.[Name] AS [ProjectName], p.[Code] AS [ProjectCode],
  tm.[Name] || ' ' || tm.[LastName] AS [TargetManagerName], f.[Name] AS [FimName], ty.[Name] AS [TypeName], c.[Number], t.[Description],
  c.[Information], (SELECT s.[Name] FROM [CRMContactTaskStatuses] ts JOIN [CRMContactStatusTypes] s ON s.[ID] = ts.[StatusTypeID]
    WHERE ts.[TaskGUID] = t.[GUID] AND ts.[Date] IS NOT NULL ORDER BY ts.[Date] DESC LIMIT 1) AS [StatusName], t.[PlanDate], t.[CompleteDate], '' AS [ObjectName],
  ifnull(t.[Priority], c.[Priority]) AS [Priority], 0 AS [SortOrder], c.[Rejected], coalesce(t.[Completed], c.[Completed], 0) AS [Completed],
  t.[UserRead], 'O0001401' || ifnull(t.[ManagerID], c.[ManagerID]) AS [ManagerOIDR]
FROM [CRMContacts] c JOIN [CRMProjects] p ON p.[ID] = c.[ProjectID] LEFT JOIN [CRMContactTasks] t ON t.[ContactID] = c.[ID]
  LEFT JOIN [Firms] f ON f.[ID] = c.[FirmID] LEFT JOIN [CRMContactTypes] ty ON ty.[ID] = t.[TaskTypeID] LEFT JOIN [Users] tm ON tm.[ID] = t.[TargetManagerID]
WHERE (ifnull(@OIDR, '') = '' OR 'O0000100' || c.[FirmID] = @OIDR OR 'O0001401' || t.[TargetManagerID] = @OIDR)
  AND (@Completed IS NULL OR coalesce(t.[Completed], c.[Completed], 0) = CAST(@Completed AS INTEGER));
