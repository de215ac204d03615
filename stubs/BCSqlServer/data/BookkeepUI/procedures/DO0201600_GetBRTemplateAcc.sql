-- Stand-in procedure (BCSqlServer): the lines of a template with the names of their accounts (BRTemplateUIO.Read, table
-- BRTemplateAcc).
-- params: @OIDR
SELECT a.*, d.[Name] AS [NameD], c.[Name] AS [NameC]
FROM [BRTemplateAcc] a JOIN [BRTemplate] t ON t.[GUID] = a.[BRTemplateGUID]
  LEFT JOIN [BRAccountPlan] d ON d.[Account] = a.[AccountD] LEFT JOIN [BRAccountPlan] c ON c.[Account] = a.[AccountC]
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY a.[ID];
