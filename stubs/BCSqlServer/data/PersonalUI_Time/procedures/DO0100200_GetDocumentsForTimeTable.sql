-- Stand-in procedure (BCSqlServer): the time-coded orders (and dismissals) of a stored sheet's department and month.
-- params: @OIDR
WITH s AS (SELECT [DepartmentID], substr([DateD], 1, 8) || '01' AS f, substr([DateD], 1, 10) AS t FROM [PersonalTimeTables]
  WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER))
SELECT 'O0100700' AS [FOID], 'O0100700' || o.[ID] AS [FOIDR], m.[UserID], m.[DateFrom], ifnull(m.[DateTo], m.[DateFrom]) AS [DateTo],
  m.[PersonalContractID], c.[ID] AS [TimeCodeID], oc.[Code] AS [OrderCode]
FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] JOIN [PersonalOrderTypes] ot ON ot.[ID] = o.[OrderTypeID]
JOIN [PersonalOrderCategories] oc ON oc.[ID] = ot.[OrderCategoryID] LEFT JOIN [PersonalTimeCodes] c ON c.[CodeByDefinition] = oc.[TimeIndicationCode]
JOIN [SalaryPersonalNorms] n ON n.[PersonalContractID] = m.[PersonalContractID], s
WHERE n.[DepartmentID] = s.[DepartmentID] AND (c.[ID] IS NOT NULL OR oc.[Code] = 'DISMISS') AND substr(m.[DateFrom], 1, 10) <= s.t
  AND substr(ifnull(m.[DateTo], m.[DateFrom]), 1, 10) >= s.f
GROUP BY o.[ID], m.[ID];
