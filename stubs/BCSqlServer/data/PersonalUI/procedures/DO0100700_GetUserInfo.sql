-- Stand-in procedure (BCSqlServer): the employee of a contract with the contract's department and title (a new order member).
-- params: @ContractID
SELECT u.[ID], u.[Name] || ' ' || u.[LastName] AS [Preview], d.[Name] AS [DepartmentName], t.[Name] AS [TitleName]
FROM [PersonalContracts] c JOIN [Users] u ON u.[ID] = c.[UserID] LEFT JOIN [PersonalDepartments] d ON d.[ID] = c.[DepartmentID]
  LEFT JOIN [PersonalTitles] t ON t.[ID] = c.[TitleID]
WHERE c.[ID] = @ContractID;
