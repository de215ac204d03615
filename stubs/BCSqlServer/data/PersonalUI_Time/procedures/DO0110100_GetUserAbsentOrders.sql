-- Stand-in procedure (BCSqlServer): the employees away in the month by a time-coded order (trip, holidays...), with that code.
-- params: @DateFrom, @DateTo
WITH p AS (SELECT (CASE WHEN instr(@DateFrom, '/') > 0 THEN substr(@DateFrom, 7, 4) || '-' || substr(@DateFrom, 1, 2) || '-' || substr(@DateFrom, 4, 2) WHEN length(@DateFrom) = 8 THEN substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2) ELSE replace(substr(@DateFrom, 1, 10), '.', '-') END) AS f, (CASE WHEN instr(@DateTo, '/') > 0 THEN substr(@DateTo, 7, 4) || '-' || substr(@DateTo, 1, 2) || '-' || substr(@DateTo, 4, 2) WHEN length(@DateTo) = 8 THEN substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2) ELSE replace(substr(@DateTo, 1, 10), '.', '-') END) AS t)
SELECT m.[UserID], m.[PersonalContractID], c.[ID] AS [TimeCodeID], m.[DateFrom], m.[DateTo]
FROM [PersonalOrderMembers] m JOIN [PersonalOrders] o ON o.[GUID] = m.[OrderGUID] JOIN [PersonalOrderTypes] ot ON ot.[ID] = o.[OrderTypeID]
JOIN [PersonalOrderCategories] oc ON oc.[ID] = ot.[OrderCategoryID] JOIN [PersonalTimeCodes] c ON c.[CodeByDefinition] = oc.[TimeIndicationCode], p
WHERE substr(m.[DateFrom], 1, 10) <= p.t AND substr(ifnull(m.[DateTo], m.[DateFrom]), 1, 10) >= p.f;
