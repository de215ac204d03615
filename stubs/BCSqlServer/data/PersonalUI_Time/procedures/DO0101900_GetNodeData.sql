-- Stand-in procedure (BCSqlServer): a staff item and every item under it on a day, with the path of IDs from it (NormalizedOwnCode,
-- '*'-separated) and the end of each one's subordination (DateToParentHistory).
-- params: @OIDR, @Date
WITH RECURSIVE p AS (SELECT CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END AS d), v AS (SELECT s.* FROM [PersonalStaff] s, p WHERE ifnull(substr(s.[DateFrom], 1, 10), p.d) <= p.d AND ifnull(substr(s.[DateTo], 1, 10), p.d) >= p.d
  AND NOT EXISTS (SELECT 1 FROM [PersonalStaffParentHistory] h WHERE h.[PersonalStaffGUID] = s.[GUID]
    AND (substr(h.[DateTo], 1, 10) < p.d OR substr(h.[DateFrom], 1, 10) > p.d))),
t(ID, code) AS (SELECT [ID], CAST([ID] AS TEXT) FROM v WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER) UNION ALL
  SELECT v.[ID], t.code || '*' || v.[ID] FROM v JOIN t ON v.[ParentID] = t.ID)
SELECT s.[ID], 'O0101900' || s.[ID] AS [OIDR], s.[ParentID], s.[GroupFlag], s.[OType], s.[Name], s.[DateFrom], s.[DateTo], s.[DepartmentID],
  s.[PersonalTitleID], s.[SalaryValue], s.[OriginalID], t.code AS [NormalizedOwnCode],
  (SELECT max(h.[DateTo]) FROM [PersonalStaffParentHistory] h WHERE h.[PersonalStaffGUID] = s.[GUID]) AS [DateToParentHistory]
FROM t JOIN [PersonalStaff] s ON s.[ID] = t.ID;
