-- Stand-in procedure (BCSqlServer): the salary codes (O0400400), a flat list; SalaryCodeUIO sends ''.
-- params: @OIDR, @Find
SELECT c.[ID], 'O0400400' || c.[ID] AS [OIDR], c.[Code] || ' ' || c.[Name] AS [Preview], c.[GroupFlag], c.[OType]
FROM [SalaryCodes] c WHERE @Find IS NULL OR c.[Name] LIKE '%' || @Find || '%' ORDER BY c.[Code];
