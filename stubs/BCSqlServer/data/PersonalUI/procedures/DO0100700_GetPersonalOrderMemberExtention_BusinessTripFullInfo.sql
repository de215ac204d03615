-- Stand-in procedure (BCSqlServer): business-trip legs of an order with the members' names, titles and departments, the legs'
-- place and country names, each leg's end (DateFrom + Days - 1) and allowance sum (Days x DailyAllowance) (print). The end and
-- sum pass through a table of the connection so that they reach the client as a date and a decimal.
-- params: @OIDR
CREATE TEMP TABLE IF NOT EXISTS [BusinessTripLegSums] ([ID] int, [DateTo] datetime, [DailyAllowanceSum] decimal(18,2));
DELETE FROM temp.[BusinessTripLegSums];
INSERT INTO temp.[BusinessTripLegSums] SELECT b.[ID], datetime(b.[DateFrom], (b.[Days] - 1) || ' days'), b.[Days] * b.[DailyAllowance]
FROM [PersonalOrderMemberExtention_BusinessTrip] b JOIN [PersonalOrderMembers] m ON m.[ID] = b.[PersonalOrderMemberID]
  JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
SELECT b.*, s.[DateTo], s.[DailyAllowanceSum], r.[Name] AS [RegionName], c.[Name] AS [CountryName], m.[UserID] AS [UserId],
  u.[Name] AS [UserName], u.[LastName] AS [UserLastName], t.[Name] AS [TitleName], d.[Name] AS [DepartmentName]
FROM [PersonalOrderMemberExtention_BusinessTrip] b JOIN temp.[BusinessTripLegSums] s ON s.[ID] = b.[ID]
  JOIN [PersonalOrderMembers] m ON m.[ID] = b.[PersonalOrderMemberID] JOIN [Users] u ON u.[ID] = m.[UserID]
  LEFT JOIN [Regions] r ON r.[ID] = b.[RegionID] LEFT JOIN [Countries] c ON c.[ID] = b.[CountryID]
  LEFT JOIN [PersonalContracts] pc ON pc.[ID] = m.[PersonalContractID] LEFT JOIN [PersonalDepartments] d ON d.[ID] = pc.[DepartmentID]
  LEFT JOIN [PersonalTitles] t ON t.[ID] = pc.[TitleID]
ORDER BY m.[UserID], b.[DateFrom];
