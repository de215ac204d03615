-- Stand-in procedure (BCSqlServer): a work-time accounting sheet (O0100200, PersonalTimeTableUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT t.*, 'O0100200' || t.[ID] AS [OIDR], replace(substr(t.[DateD], 1, 7), '-', '.') || ' ' || ifnull(d.[Name], '') AS [Preview]
FROM [PersonalTimeTables] t LEFT JOIN [PersonalDepartments] d ON d.[ID] = t.[DepartmentID]
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
