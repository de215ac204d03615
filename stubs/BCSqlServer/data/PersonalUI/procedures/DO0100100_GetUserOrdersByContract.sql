-- Stand-in procedure (BCSqlServer): the orders given under one contract of the employee (a contract with orders is locked).
-- params: @UserID, @ContractID
SELECT o.[ID], o.[Number], c.[Code] FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID]
  LEFT JOIN [PersonalOrderTypes] y ON y.[ID] = o.[OrderTypeID] LEFT JOIN [PersonalOrderCategories] c ON c.[ID] = y.[OrderCategoryID]
WHERE m.[UserID] = @UserID AND m.[PersonalContractID] = @ContractID;
