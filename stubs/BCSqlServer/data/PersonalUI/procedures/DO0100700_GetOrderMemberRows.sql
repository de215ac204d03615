-- Stand-in procedure (BCSqlServer): the salary norms an order's members got (PersonalOrderUIO's depended source).
-- params: @OIDR
SELECT n.* FROM [SalaryPersonalNorms] n JOIN [PersonalOrderMembers] m ON m.[GUID] = n.[PersonalOrderGUID]
  JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
