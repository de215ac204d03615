-- Stand-in procedure (BCSqlServer): business-trip rows of an order's members (PersonalOrderUIO's depended source).
-- params: @OIDR
SELECT b.* FROM [PersonalOrderMemberExtention_BusinessTrip] b JOIN [PersonalOrderMembers] m ON m.[ID] = b.[PersonalOrderMemberID]
  JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
