-- Stand-in procedure (BCSqlServer): the sheets tree (O0100200): departments, then the years of a department's sheets, then its
-- sheets of a year. Settings carries the department ('O0001604' + ID; a year node: the year first) for a new sheet.
-- params: @OIDR, @OType, @Settings, @UserName
SELECT d.[ID], 'O0100200D' || d.[ID] AS [OIDR], d.[Name] AS [Preview], 1 AS [GroupFlag], 'Department' AS [OType],
  'O0001604' || d.[ID] AS [Settings], d.[ID] AS [DepartmentID]
FROM [PersonalDepartments] d WHERE ifnull(@OType, '') = '' AND d.[GroupFlag] = 0
UNION ALL
SELECT DISTINCT CAST(substr(t.[DateD], 1, 4) AS INTEGER), 'O0100200Y' || substr(t.[DateD], 1, 4) || 'D' || t.[DepartmentID],
  substr(t.[DateD], 1, 4), 1, 'Year', substr(t.[DateD], 1, 4) || 'O0001604' || t.[DepartmentID], t.[DepartmentID]
FROM [PersonalTimeTables] t WHERE @OType = 'Department' AND 'O0001604' || t.[DepartmentID] = @Settings
UNION ALL
SELECT t.[ID], 'O0100200' || t.[ID], replace(substr(t.[DateD], 1, 7), '-', '.') || ' ' || ifnull(d.[Name], ''), 0, 'TimeTable',
  substr(t.[DateD], 1, 4) || 'O0001604' || t.[DepartmentID], t.[DepartmentID]
FROM [PersonalTimeTables] t LEFT JOIN [PersonalDepartments] d ON d.[ID] = t.[DepartmentID]
WHERE @OType = 'Year' AND substr(t.[DateD], 1, 4) || 'O0001604' || t.[DepartmentID] = @Settings
ORDER BY 3;
