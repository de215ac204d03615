-- Stand-in procedure (BCSqlServer): every order member row of an employee with its order, type, category, contract and the
-- salary norm the order gave (the card's order lists and the holiday-days calculation read them).
-- params: @UserID
SELECT o.[ID] AS [OrderID], 'O0100700' || o.[ID] AS [OrderOIDR], o.[DateD] AS [OrderDate], o.[Number] AS [OrderNumber],
  o.[Name] AS [OrderName], o.[OrderTypeID], c.[Code] AS [OrderCode], c.[SortOrder] AS [CategorySortOrder],
  ifnull(c.[TimeIndicationCode], '') AS [TimeIndicationCode], m.[UserID], m.[PersonalContractID], k.[Number] AS [ContractNumber],
  m.[DateFrom] AS [MemberDateFrom], m.[DateTo] AS [MemberDateTo], m.[Days] AS [MemberDays], m.[NotInvolveInHolidays],
  n.[ID] AS [SalaryPersonalNormID], n.[DateFrom] AS [NormDateFrom], CASE WHEN n.[DateTo] < '2999' THEN n.[DateTo] END AS [NormDateTo],
  n.[SalaryTypeIndication], n.[MonthTariff], n.[HourTariff], n.[TariffKoeff], n.[TariffKoeff2], t.[Name] AS [PersonalTitle],
  d.[Name] AS [DepartmentName], NULL AS [TimeNormName], g.[Name] AS [UserGroupName]
FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID]
  LEFT JOIN [PersonalOrderTypes] y ON y.[ID] = o.[OrderTypeID] LEFT JOIN [PersonalOrderCategories] c ON c.[ID] = y.[OrderCategoryID]
  LEFT JOIN [PersonalContracts] k ON k.[ID] = m.[PersonalContractID]
  LEFT JOIN [SalaryPersonalNorms] n ON n.[PersonalOrderGUID] = m.[GUID]
  LEFT JOIN [PersonalTitles] t ON t.[ID] = n.[TitleID] LEFT JOIN [PersonalDepartments] d ON d.[ID] = n.[DepartmentID]
  LEFT JOIN [Users] g ON g.[ID] = n.[UserGroupID]
WHERE m.[UserID] = @UserID ORDER BY o.[DateD];
