-- Stand-in procedure (BCSqlServer): deletes an order with its members, the salary norms it gave and business-trip rows.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [SalaryPersonalNorms] WHERE [PersonalOrderGUID] IN (SELECT m.[GUID] FROM [PersonalOrderMembers] m
  JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalOrderMemberExtention_BusinessTrip] WHERE [PersonalOrderMemberID] IN (SELECT m.[ID] FROM [PersonalOrderMembers] m
  JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalOrderMembers] WHERE [OrderGUID] = (SELECT [GUID] FROM [PersonalOrders] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalOrders] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
