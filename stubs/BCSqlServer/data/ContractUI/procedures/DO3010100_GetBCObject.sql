-- Stand-in procedure (BCSqlServer): a contract (O3010100) by its OIDR ('' for a new one), for BCObjectUIO.Read.
-- params: @OIDR
SELECT c.*, 'O3010100' || c.[ID] AS [OIDR], c.[ContractNumber] || ' ' || ifnull(c.[ContractObject], '') AS [Preview], 'Contract' AS [OType]
FROM [Contracts] c WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
