-- Stand-in procedure (BCSqlServer): a contract's rows of ContractPaymentPlans (a depended source of ContractUIO.Read).
-- params: @OIDR
SELECT s.* FROM [ContractPaymentPlans] s JOIN [Contracts] c ON c.[GUID] = s.[ContractGUID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[ID];
