-- Stand-in procedure (BCSqlServer): the next number of a contract type (ContractUIO.GetAutoNumber: AutoNumber): one above the highest
-- AutoNumber of the type's contracts, at least the type's ANMinimal.
-- params: @ContractTypeID, @Reserved, @Date, @UserID
SELECT max(ifnull((SELECT max([AutoNumber]) FROM [Contracts] WHERE [ContractTypeID] = @ContractTypeID), 0) + 1,
  ifnull((SELECT [ANMinimal] FROM [ContractTypes] WHERE [ID] = @ContractTypeID), 0)) AS [AutoNumber];
