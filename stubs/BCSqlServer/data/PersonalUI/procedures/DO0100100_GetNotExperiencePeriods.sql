-- Stand-in procedure (BCSqlServer): order members of a contract with days that do not count for holidays (the holiday-days
-- calculation and the contract's not-experience list).
-- params: @ContractID
SELECT m.[DateFrom] AS [MemberDateFrom], m.[NotInvolveInHolidays], o.[Number] AS [OrderNumber], o.[DateD] AS [OrderDate],
  o.[Name] AS [OrderName]
FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID]
WHERE m.[PersonalContractID] = @ContractID AND m.[NotInvolveInHolidays] > 0 ORDER BY m.[DateFrom];
