-- Stand-in procedure (BCSqlServer): the employee now assigned to a position, with the title and department of the contract.
-- params: @ID
SELECT u.[ID] AS [UserID], u.[Name] || ' ' || u.[LastName] AS [UserPreview], ifnull(t.[Name], '') AS [TitleName], ifnull(d.[Name], '') AS [DepartmentName]
FROM [PersonalStaff] s JOIN [PersonalStaffUsers] su ON su.[PersonalStaffOriginalID] = s.[OriginalID] JOIN [Users] u ON u.[ID] = su.[UserID]
LEFT JOIN [PersonalContracts] c ON c.[ID] = su.[PersonalContractID] LEFT JOIN [PersonalTitles] t ON t.[ID] = c.[TitleID]
LEFT JOIN [PersonalDepartments] d ON d.[ID] = c.[DepartmentID]
WHERE s.[ID] = @ID AND su.[DateTo] IS NULL LIMIT 1;
