-- Stand-in procedure (BCSqlServer): the staff tree (O0101900) on a day: the children of a node (its OIDR) or the top level, or
-- (@Find) the items whose name contains the text; with the employee assigned to each position, its department (own or the
-- nearest above) and the day its subordination last changed. A copy made by a subordination change has no OType of its own:
-- the kind follows from its department, title and group flag.
-- params: @ParentOIDR, @Date, @UserName, @Find
WITH RECURSIVE p AS (SELECT CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END AS d), v AS (SELECT s.* FROM [PersonalStaff] s, p WHERE ifnull(substr(s.[DateFrom], 1, 10), p.d) <= p.d AND ifnull(substr(s.[DateTo], 1, 10), p.d) >= p.d
  AND NOT EXISTS (SELECT 1 FROM [PersonalStaffParentHistory] h WHERE h.[PersonalStaffGUID] = s.[GUID]
    AND (substr(h.[DateTo], 1, 10) < p.d OR substr(h.[DateFrom], 1, 10) > p.d))),
up(id, anc, dep, lvl) AS (SELECT [ID], [ParentID], [DepartmentID], 0 FROM v UNION ALL
  SELECT up.id, s.[ParentID], s.[DepartmentID], up.lvl + 1 FROM up JOIN [PersonalStaff] s ON s.[ID] = up.anc WHERE up.dep IS NULL AND up.lvl < 30)
SELECT v.[ID], 'O0101900' || v.[ID] AS [OIDR], v.[Name] AS [Preview], v.[GroupFlag], replace(ifnull(v.[OType], CASE WHEN v.[DepartmentID] IS NOT NULL
  THEN 'Department' WHEN v.[PersonalTitleID] IS NULL THEN 'Group' WHEN v.[GroupFlag] = 1 THEN 'TitleBoss' ELSE 'Title' END), 'User', '')
  || CASE WHEN su.[ID] IS NOT NULL THEN 'User' ELSE '' END AS [OType], v.[ParentID], v.[PersonalTitleID], v.[DepartmentID], v.[OriginalID],
  v.[Name], v.[Name] AS [StaffName], v.[SalaryValue], CASE WHEN su.[ID] IS NULL THEN NULL ELSE 'O0102000' || su.[ID] END AS [StaffUserOIDR],
  (SELECT up.dep FROM up WHERE up.id = v.[ID] AND up.lvl > 0 AND up.dep IS NOT NULL ORDER BY up.lvl LIMIT 1) AS [ParentDepartmentID],
  ps.[Name] AS [ParentPreview], (SELECT max(h.[DateFrom]) FROM [PersonalStaffParentHistory] h WHERE h.[PersonalStaffGUID] = v.[GUID]) AS [DateFromParentHistory]
FROM v, p LEFT JOIN [PersonalStaff] ps ON ps.[ID] = v.[ParentID]
LEFT JOIN [PersonalStaffUsers] su ON su.[PersonalStaffOriginalID] = v.[OriginalID] AND substr(su.[DateFrom], 1, 10) <= p.d
  AND ifnull(substr(su.[DateTo], 1, 10), p.d) >= p.d
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN v.[Name] LIKE '%' || @Find || '%'
  WHEN length(ifnull(@ParentOIDR, '')) > 8 THEN v.[ParentID] = CAST(substr(@ParentOIDR, 9) AS INTEGER) ELSE ifnull(v.[ParentID], 0) = 0 END
ORDER BY v.[GroupFlag] DESC, v.[Name];
