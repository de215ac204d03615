-- Stand-in procedure (BCSqlServer): a contract's statuses (a depended source of ContractUIO.Read); DateTo is the status's own end date.
-- params: @OIDR
SELECT s.* FROM [ContractStatuses] s JOIN [Contracts] c ON c.[GUID] = s.[ContractGUID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[Date], s.[ID];
