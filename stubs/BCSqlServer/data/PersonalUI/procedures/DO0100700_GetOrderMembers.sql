-- Stand-in procedure (BCSqlServer): an order's members (PersonalOrderUIO's depended source) with the employee's name, the
-- department and title of the member's contract.
-- params: @OIDR
SELECT m.*, u.[Name] || ' ' || u.[LastName] AS [Preview], d.[Name] AS [DepartmentName], t.[Name] AS [TitleName]
FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] JOIN [Users] u ON u.[ID] = m.[UserID]
  LEFT JOIN [PersonalContracts] c ON c.[ID] = m.[PersonalContractID] LEFT JOIN [PersonalDepartments] d ON d.[ID] = c.[DepartmentID]
  LEFT JOIN [PersonalTitles] t ON t.[ID] = c.[TitleID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY m.[ID];
