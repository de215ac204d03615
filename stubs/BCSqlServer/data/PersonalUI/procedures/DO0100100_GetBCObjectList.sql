-- Stand-in procedure (BCSqlServer): the staff list tree (PersonalUIO, O0100100). At the top: departments (@ViewMode '0') or
-- staff groups (the users with GroupFlag 1, @ViewMode '1'); under a department or group node: its employees. Employees
-- dismissed outside @DateFrom..@DateTo (yyyyMMdd) are left out; with @Find, the employees whose name contains it. Rows: ID, OIDR,
-- Preview, GroupFlag, OType (Department / UserGroup / User / UserD, dismissed), Settings (the department's OIDR).
-- params: @OIDR, @OType, @Settings, @Find, @ViewMode, @DateFrom, @DateTo, @UserName
SELECT d.[ID], 'O0001604' || d.[ID] AS [OIDR], d.[Name] AS [Preview], 1 AS [GroupFlag], 'Department' AS [OType],
  'O0001604' || d.[ID] AS [Settings]
FROM [PersonalDepartments] d
WHERE ifnull(@Find, '') = '' AND ifnull(@OIDR, '') = '' AND ifnull(@ViewMode, '0') = '0'
UNION ALL
SELECT g.[ID], 'O0100100' || g.[ID], trim(g.[Name] || ' ' || ifnull(g.[LastName], '')), 1, 'UserGroup', ''
FROM [Users] g
WHERE ifnull(@Find, '') = '' AND ifnull(@OIDR, '') = '' AND @ViewMode = '1' AND g.[GroupFlag] = 1
UNION ALL
SELECT u.[ID], 'O0100100' || u.[ID], u.[LastName] || ' ' || u.[Name], 0,
  CASE WHEN u.[UsrRelDate] IS NULL THEN 'User' ELSE 'UserD' END, ifnull('O0001604' || u.[DepartmentID], '')
FROM [Users] u
WHERE u.[GroupFlag] = 0 AND u.[PersonalNumber] IS NOT NULL
  AND (u.[UsrRelDate] IS NULL OR replace(substr(u.[UsrRelDate], 1, 10), '-', '') BETWEEN @DateFrom AND @DateTo
       OR ifnull(@Find, '') <> '')
  AND CASE WHEN ifnull(@Find, '') <> '' THEN u.[Name] || ' ' || u.[LastName] LIKE '%' || @Find || '%'
           WHEN @OType = 'Department' THEN u.[DepartmentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           WHEN @OType = 'UserGroup' THEN u.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE 0 END
ORDER BY 4 DESC, 3;
