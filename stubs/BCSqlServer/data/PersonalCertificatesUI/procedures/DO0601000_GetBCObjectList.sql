-- Stand-in procedure (BCSqlServer): the certificates' employee tree (O0601000): PersonalUI's staff, grouped as its staff
-- list is (the same settings). PersonalCertificateUIO sends eight values: the clicked row's OIDR, OType and Settings (''
-- at the top), the find text, the view mode ('0' by department, '1' by staff group), the dismissed-from and -to dates
-- ('yyyyMMdd') and the user. Top level: departments or staff groups; under one: its employees, OType 'User', or 'UserD'
-- for the dismissed, who are shown only when dismissed within the dates; a find: every employee whose name holds the text.
-- params: @OIDR, @OType, @Settings, @Find, @ViewMode, @DateFrom, @DateTo, @User
SELECT d.[ID], 'O0001604' || d.[ID] AS [OIDR], d.[Name] AS [Preview], 1 AS [GroupFlag], 'Department' AS [OType], '' AS [Settings]
FROM [PersonalDepartments] d WHERE @Find = '' AND @OIDR = '' AND @ViewMode = '0'
UNION ALL
SELECT g.[ID], 'O0100100' || g.[ID], trim(g.[Name] || ' ' || ifnull(g.[LastName], '')), 1, 'UserGroup', ''
FROM [Users] g WHERE @Find = '' AND @OIDR = '' AND @ViewMode <> '0' AND g.[GroupFlag] = 1
UNION ALL
SELECT u.[ID], 'O0601000' || u.[ID], u.[LastName] || ' ' || u.[Name], 0, CASE WHEN u.[UsrRelDate] IS NULL THEN 'User' ELSE 'UserD' END, ''
FROM [Users] u
WHERE u.[GroupFlag] = 0 AND u.[PersonalNumber] IS NOT NULL
  AND CASE WHEN @Find <> '' THEN u.[Name] || ' ' || u.[LastName] LIKE '%' || @Find || '%'
           ELSE (u.[UsrRelDate] IS NULL OR replace(substr(u.[UsrRelDate], 1, 10), '-', '') BETWEEN @DateFrom AND @DateTo)
             AND CASE @OType WHEN 'Department' THEN u.[DepartmentID] = CAST(substr(@OIDR, 9) AS INTEGER)
                             WHEN 'UserGroup' THEN u.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE 0 END END
ORDER BY 4 DESC, 3;
