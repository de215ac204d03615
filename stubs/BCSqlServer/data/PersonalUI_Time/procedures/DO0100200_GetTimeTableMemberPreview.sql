-- Stand-in procedure (BCSqlServer): what a sheet shows of a member: the employee, title, department and template of a salary norm.
-- params: @SalaryPersonalNormID, @Date
SELECT u.[Name] || ' ' || u.[LastName] AS [Preview], u.[LastName], u.[PersonalNumber], ifnull(pt.[Name], u.[UsrTitle]) AS [PersonalTitle],
  r.[WorkRegimeNumber], n.[WorkRegimeID], n.[DepartmentID], n.[PersonalContractID], n.[ID] AS [SalaryPersonalNormID],
  n.[PersonalID] AS [UserID], n.[DateFrom], n.[DateTo], 0 AS [FixSalaryCard]
FROM [SalaryPersonalNorms] n JOIN [Users] u ON u.[ID] = n.[PersonalID] LEFT JOIN [PersonalTitles] pt ON pt.[ID] = n.[TitleID]
LEFT JOIN [PersonalWorkRegimes] r ON r.[ID] = n.[WorkRegimeID]
WHERE n.[ID] = @SalaryPersonalNormID;
