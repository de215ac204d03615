-- Stand-in procedure (BCSqlServer): a contract's rows of ContractImages (a depended source of ContractUIO.Read).
-- params: @OIDR
SELECT s.* FROM [ContractImages] s JOIN [Contracts] c ON c.[GUID] = s.[ContractGUID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[ID];
