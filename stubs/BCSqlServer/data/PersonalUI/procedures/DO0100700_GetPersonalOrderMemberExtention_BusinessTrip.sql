-- Stand-in procedure (BCSqlServer): business-trip legs of an order's members (PersonalOrderUIO's depended source) with the names
-- of their places (O0001619, RenterUI's Regions) and countries (O0001618).
-- params: @OIDR
SELECT b.*, r.[Name] AS [RegionName], c.[Name] AS [CountryName]
FROM [PersonalOrderMemberExtention_BusinessTrip] b JOIN [PersonalOrderMembers] m ON m.[ID] = b.[PersonalOrderMemberID]
  JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] LEFT JOIN [Regions] r ON r.[ID] = b.[RegionID] LEFT JOIN [Countries] c ON c.[ID] = b.[CountryID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
