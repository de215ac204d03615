-- Stand-in procedure (BCSqlServer): the contract status types (IDs as ContractUIO.enumStatuses).
-- params: @None
SELECT [ID], [Name] FROM [ContractStatusTypes] ORDER BY [ID];
