-- Stand-in procedure (BCSqlServer): the illness certificates (O0101500, PersonalIllness) of a department's employees that reach
-- into a month (@DateFrom, @DateTo as yyyyMMdd): a sheet marks their days with the illness time code (base code L), also over a
-- holiday they interrupt, whatever the contract.
-- params: @DepartmentID, @DateFrom, @DateTo
WITH p AS (SELECT substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2) AS f,
  substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2) || ' 23:59:59' AS t)
SELECT 'O0101500' AS [FOID], 'O0101500' || i.[ID] AS [FOIDR], i.[UserID], i.[DateFrom], i.[DateTo],
  NULL AS [PersonalContractID], (SELECT min(c.[ID]) FROM [PersonalTimeCodes] c WHERE c.[CodeByDefinition] = 'L') AS [TimeCodeID],
  NULL AS [OrderCode]
FROM [PersonalIllness] i, p
WHERE i.[DateFrom] <= p.t AND i.[DateTo] >= p.f
  AND EXISTS (SELECT 1 FROM [SalaryPersonalNorms] n WHERE n.[PersonalID] = i.[UserID] AND n.[DepartmentID] = @DepartmentID)
ORDER BY i.[DateFrom];
