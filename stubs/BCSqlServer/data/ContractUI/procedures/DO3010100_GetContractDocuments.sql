-- Stand-in procedure (BCSqlServer): the documents linked to a contract (a depended source of ContractUIO.Read).
-- params: @OIDR
SELECT s.* FROM [ContractDocuments] s JOIN [Contracts] c ON c.[GUID] = s.[ContractGUID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[ID];
