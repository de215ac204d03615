-- Stand-in procedure (BCSqlServer): a work schedule (O0110100, ScheduleUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT s.*, 'O0110100' || s.[ID] AS [OIDR], replace(substr(s.[DateD], 1, 7), '-', '.') || ' ' || ifnull(d.[Name], '') AS [Preview],
  d.[Name] AS [DepartmentName]
FROM [PersonalSchedules] s LEFT JOIN [PersonalDepartments] d ON d.[ID] = s.[DepartmentID]
WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
