-- Stand-in procedure (BCSqlServer): a contract's rows of ContractExecutionPlans (a depended source of ContractUIO.Read).
-- params: @OIDR
SELECT s.* FROM [ContractExecutionPlans] s JOIN [Contracts] c ON c.[GUID] = s.[ContractGUID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[ID];
