-- Stand-in procedure (BCSqlServer): other orders of the same interface (EMPLOY / DISMISS) already given under a contract.
-- params: @ContractID, @InterfaceType, @OIDR
SELECT o.[ID] FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID]
  JOIN [PersonalOrderTypes] t ON t.[ID] = o.[OrderTypeID] JOIN [PersonalOrderCategories] c ON c.[ID] = t.[OrderCategoryID]
WHERE m.[PersonalContractID] = @ContractID AND c.[InterfaceType] = @InterfaceType
  AND ('O0100700' || o.[ID]) <> ifnull(@OIDR, '');
