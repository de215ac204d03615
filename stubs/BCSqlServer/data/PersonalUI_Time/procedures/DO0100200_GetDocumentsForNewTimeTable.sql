-- Stand-in procedure (BCSqlServer): the orders that put a time code on a department's employees in a month (holidays, trips...):
-- the order members' periods with the time code their category names, and dismissals.
-- params: @DepartmentID, @DateFrom, @DateTo
WITH p AS (SELECT (CASE WHEN instr(@DateFrom, '/') > 0 THEN substr(@DateFrom, 7, 4) || '-' || substr(@DateFrom, 1, 2) || '-' || substr(@DateFrom, 4, 2) WHEN length(@DateFrom) = 8 THEN substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2) ELSE replace(substr(@DateFrom, 1, 10), '.', '-') END) || ' 00:00:00' AS f, (CASE WHEN instr(@DateTo, '/') > 0 THEN substr(@DateTo, 7, 4) || '-' || substr(@DateTo, 1, 2) || '-' || substr(@DateTo, 4, 2) WHEN length(@DateTo) = 8 THEN substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2) ELSE replace(substr(@DateTo, 1, 10), '.', '-') END) || ' 00:00:00' AS t)
SELECT 'O0100700' AS [FOID], 'O0100700' || o.[ID] AS [FOIDR], m.[UserID], m.[DateFrom], ifnull(m.[DateTo], m.[DateFrom]) AS [DateTo],
  m.[PersonalContractID], c.[ID] AS [TimeCodeID], oc.[Code] AS [OrderCode]
FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] JOIN [PersonalOrderTypes] ot ON ot.[ID] = o.[OrderTypeID]
JOIN [PersonalOrderCategories] oc ON oc.[ID] = ot.[OrderCategoryID] LEFT JOIN [PersonalTimeCodes] c ON c.[CodeByDefinition] = oc.[TimeIndicationCode]
JOIN [SalaryPersonalNorms] n ON n.[PersonalContractID] = m.[PersonalContractID], p
WHERE n.[DepartmentID] = @DepartmentID AND (c.[ID] IS NOT NULL OR oc.[Code] = 'DISMISS') AND m.[DateFrom] <= p.t
  AND ifnull(m.[DateTo], m.[DateFrom]) >= p.f
GROUP BY o.[ID], m.[ID];
