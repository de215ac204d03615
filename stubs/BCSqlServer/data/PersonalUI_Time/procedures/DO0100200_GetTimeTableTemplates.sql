-- Stand-in procedure (BCSqlServer): the salary norms of a department's employees in a month, cut to the month, with the schedule
-- template each works by.
-- params: @DepartmentID, @DateFrom, @DateTo
WITH p AS (SELECT (CASE WHEN instr(@DateFrom, '/') > 0 THEN substr(@DateFrom, 7, 4) || '-' || substr(@DateFrom, 1, 2) || '-' || substr(@DateFrom, 4, 2) WHEN length(@DateFrom) = 8 THEN substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2) ELSE replace(substr(@DateFrom, 1, 10), '.', '-') END) || ' 00:00:00' AS f, (CASE WHEN instr(@DateTo, '/') > 0 THEN substr(@DateTo, 7, 4) || '-' || substr(@DateTo, 1, 2) || '-' || substr(@DateTo, 4, 2) WHEN length(@DateTo) = 8 THEN substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2) ELSE replace(substr(@DateTo, 1, 10), '.', '-') END) || ' 00:00:00' AS t)
SELECT n.[ID] AS [SalaryPersonalNormID], n.[PersonalID] AS [UserID], cf.[DateD] AS [DateFrom],
  ct.[DateD] AS [DateTo], n.[WorkRegimeID], n.[PersonalContractID], u.[Name] || ' ' || u.[LastName] AS [Preview]
FROM [SalaryPersonalNorms] n JOIN [Users] u ON u.[ID] = n.[PersonalID], p
JOIN [PersonalCalendarDays] cf ON cf.[DateD] = substr(max(n.[DateFrom], p.f), 1, 10) || ' 00:00:00' JOIN [PersonalCalendarDays] ct ON ct.[DateD] = substr(min(ifnull(n.[DateTo], p.t), p.t), 1, 10) || ' 00:00:00'
WHERE n.[DepartmentID] = @DepartmentID AND n.[DateFrom] <= p.t AND ifnull(n.[DateTo], p.t) >= p.f
ORDER BY u.[LastName], n.[DateFrom];
