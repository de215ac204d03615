-- Stand-in procedure (BCSqlServer): an order's members as its printable template shows them for its print.
-- params: @OIDR
SELECT m.[ID], m.[UserID] AS [UserId], u.[Name] AS [UserName], u.[LastName] AS [UserLastName], t.[Name] AS [TitleName],
  d.[Name] AS [DepartmentName], m.[DateFrom], m.[DateTo], m.[Days], c.[MonthTariff] AS [Salary], u.[PersonalNumber],
  NULL AS [ScheduleTemplateName]
FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] JOIN [Users] u ON u.[ID] = m.[UserID]
  LEFT JOIN [PersonalContracts] c ON c.[ID] = m.[PersonalContractID] LEFT JOIN [PersonalDepartments] d ON d.[ID] = c.[DepartmentID]
  LEFT JOIN [PersonalTitles] t ON t.[ID] = c.[TitleID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY m.[ID];
