-- Stand-in procedure (BCSqlServer): a department's employees in the month (its last day given), one row per salary norm cut to
-- the month, with title, contract and schedule template.
-- params: @Date, @DepartmentID
WITH p AS (SELECT date(CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END, 'start of month') || ' 00:00:00' AS f, (CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END) || ' 00:00:00' AS t)
SELECT n.[PersonalID] AS [UserID], u.[Name] || ' ' || u.[LastName] AS [UserPreview], n.[TitleID], pt.[Name] AS [TitleName],
  n.[WorkRegimeID], n.[PersonalContractID], cf.[DateD] AS [DateFrom], ct.[DateD] AS [DateTo]
FROM [SalaryPersonalNorms] n JOIN [Users] u ON u.[ID] = n.[PersonalID] LEFT JOIN [PersonalTitles] pt ON pt.[ID] = n.[TitleID], p
JOIN [PersonalCalendarDays] cf ON cf.[DateD] = substr(max(n.[DateFrom], p.f), 1, 10) || ' 00:00:00' JOIN [PersonalCalendarDays] ct ON ct.[DateD] = substr(min(ifnull(n.[DateTo], p.t), p.t), 1, 10) || ' 00:00:00'
WHERE n.[DepartmentID] = @DepartmentID AND n.[WorkRegimeID] IS NOT NULL AND n.[DateFrom] <= p.t AND ifnull(n.[DateTo], p.t) >= p.f
ORDER BY u.[LastName];
