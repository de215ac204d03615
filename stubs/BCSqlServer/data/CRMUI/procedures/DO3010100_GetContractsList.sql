-- Stand-in procedure (BCSqlServer): a firm's contracts for the client centre (ContactCenterView, called only there), with their state's name.
-- params: @OIDR, @Mode
SELECT 'O3010100' || c.[ID] AS [OIDR], 'Contract' AS [OType], c.[ContractNumber], st.[Name] AS [State], c.[DateFrom], c.[DateTo],
  c.[ContractSum] AS [Suma], s.[Responsible]
FROM [Contracts] c JOIN [ContractSides] s ON s.[ContractGUID] = c.[GUID] AND s.[FOIDR] = @OIDR LEFT JOIN [ContractStatusTypes] st ON st.[ID] = c.[State]
ORDER BY c.[DateFrom] DESC;
