-- Stand-in procedure (BCSqlServer): the work schedules list (O0110100), newest month first.
-- params: @OIDR, @OType, @Settings
SELECT s.[ID], 'O0110100' || s.[ID] AS [OIDR], 'Darbo grafikas ' || replace(substr(s.[DateD], 1, 7), '-', '.') || ' ' || ifnull(d.[Name], '') AS [Preview],
  0 AS [GroupFlag], s.[OType], '' AS [Settings], s.[DepartmentID], s.[DateD]
FROM [PersonalSchedules] s LEFT JOIN [PersonalDepartments] d ON d.[ID] = s.[DepartmentID]
WHERE ifnull(@OType, '') = '' ORDER BY s.[DateD] DESC, d.[Name];
