-- Stand-in procedure (BCSqlServer): the contracts a firm is a side of (FirmView list; ContractUI's Contracts and ContractSides):
-- number, validity, sum, status and the other side's responsible person.
-- params: @OIDR
SELECT 'O3010100' || c.[ID] AS [OIDR], 'O3010100' AS [OType], c.[ContractNumber], c.[DateFrom], c.[DateTo], c.[ContractSum] AS [SumA],
  t.[Name] AS [State], o.[Responsible]
FROM [ContractSides] s JOIN [Contracts] c ON c.[GUID] = s.[ContractGUID] LEFT JOIN [ContractStatusTypes] t ON t.[ID] = c.[State]
  LEFT JOIN [ContractSides] o ON o.[ContractGUID] = c.[GUID] AND o.[Sign] = -s.[Sign]
WHERE s.[FOIDR] = @OIDR ORDER BY c.[DateFrom] DESC, c.[ID] DESC;
