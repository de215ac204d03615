-- Stand-in procedure (BCSqlServer): a department's employees (valid contracts) not assigned to any position.
-- params: @DepartmentOIDR
SELECT u.[ID] AS [UserID], u.[Name] || ' ' || u.[LastName] AS [UserPreview], ifnull(t.[Name], '') AS [UserTitle], c.[WorkFromDate],
  c.[ID] AS [PersonalContractID]
FROM [PersonalContracts] c JOIN [Users] u ON u.[ID] = c.[UserID] LEFT JOIN [PersonalTitles] t ON t.[ID] = c.[TitleID]
WHERE c.[DepartmentID] = CAST(substr(@DepartmentOIDR, 9) AS INTEGER) AND c.[BreakOffDate] IS NULL
  AND NOT EXISTS (SELECT 1 FROM [PersonalStaffUsers] su WHERE su.[UserID] = c.[UserID] AND su.[DateTo] IS NULL)
ORDER BY u.[LastName];
