-- Stand-in procedure (BCSqlServer): business-trip rows of an order with the members' names, titles and departments (print).
-- params: @OIDR
SELECT b.*, m.[UserID] AS [UserId], u.[Name] AS [UserName], u.[LastName] AS [UserLastName], t.[Name] AS [TitleName],
  d.[Name] AS [DepartmentName]
FROM [PersonalOrderMemberExtention_BusinessTrip] b JOIN [PersonalOrderMembers] m ON m.[ID] = b.[PersonalOrderMemberID]
  JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] JOIN [Users] u ON u.[ID] = m.[UserID]
  LEFT JOIN [PersonalContracts] c ON c.[ID] = m.[PersonalContractID] LEFT JOIN [PersonalDepartments] d ON d.[ID] = c.[DepartmentID]
  LEFT JOIN [PersonalTitles] t ON t.[ID] = c.[TitleID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY m.[UserID], b.[DateFrom];
