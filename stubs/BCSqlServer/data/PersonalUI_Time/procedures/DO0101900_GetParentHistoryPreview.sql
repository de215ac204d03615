-- Stand-in procedure (BCSqlServer): the subordination changes: the item moved (its new copy), its department, new and old parent,
-- the day of the change and the copy it replaced.
-- params:
WITH RECURSIVE up(id, anc, dep, lvl) AS (SELECT [ID], [ParentID], [DepartmentID], 0 FROM [PersonalStaff] UNION ALL
  SELECT up.id, s.[ParentID], s.[DepartmentID], up.lvl + 1 FROM up JOIN [PersonalStaff] s ON s.[ID] = up.anc WHERE up.dep IS NULL AND up.lvl < 30)
SELECT s.[ID] AS [PersonalStaffID], h.[OldPersonalStaffID], s.[Name] AS [Preview], h.[DateFrom], np.[Name] AS [NewParentName],
  ifnull(op.[Name], '') AS [OldParentName],
  ifnull((SELECT d.[Name] FROM up JOIN [PersonalDepartments] d ON d.[ID] = up.dep WHERE up.id = s.[ID] ORDER BY up.lvl LIMIT 1), '') AS [ParentDepartmentName]
FROM [PersonalStaffParentHistory] h JOIN [PersonalStaff] s ON s.[GUID] = h.[PersonalStaffGUID]
LEFT JOIN [PersonalStaff] np ON np.[ID] = s.[ParentID] LEFT JOIN [PersonalStaff] op ON op.[ID] = h.[OldParentID]
WHERE h.[OldPersonalStaffID] IS NOT NULL ORDER BY h.[DateFrom] DESC;
