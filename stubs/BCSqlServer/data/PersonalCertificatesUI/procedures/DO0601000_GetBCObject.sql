-- Stand-in procedure (BCSqlServer): an employee (O0601000 + user ID) for the certificates view frmPersonalCertificates:
-- the user's row with the names of its group, department, title, nationality, education, citizenship and municipality.
-- params: @OIDR
SELECT u.*, g.[Name] AS [GroupName], d.[Name] AS [DepartmentName], t.[Name] AS [TitleName], n.[Name] AS [NationalityName],
  e.[Name] AS [EducationName], c.[Name] AS [CitizenshipName], cs.[Name] AS [CitizenshipStateName], m.[Name] AS [MunicipalityName],
  'O0601000' || u.[ID] AS [OIDR], u.[LastName] || ' ' || u.[Name] AS [Preview]
FROM [Users] u LEFT JOIN [Users] g ON g.[ID] = u.[ParentID] LEFT JOIN [PersonalDepartments] d ON d.[ID] = u.[DepartmentID]
  LEFT JOIN [PersonalTitles] t ON t.[ID] = u.[TitleID] LEFT JOIN [PersonalNationalities] n ON n.[ID] = u.[NationalityID]
  LEFT JOIN [PersonalEducationTypes] e ON e.[ID] = u.[EducationID] LEFT JOIN [Countries] c ON c.[ID] = u.[CitizenshipID]
  LEFT JOIN [Countries] cs ON cs.[ID] = u.[CitizenshipStateID] LEFT JOIN [Municipalities] m ON m.[ID] = u.[MunicipalityID]
WHERE u.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
