-- Stand-in procedure (BCSqlServer): the department a position belongs to (its own or the nearest one above it).
-- params: @ID
WITH RECURSIVE up(anc, dep, lvl) AS (SELECT [ParentID], [DepartmentID], 0 FROM [PersonalStaff] WHERE [ID] = @ID UNION ALL
  SELECT s.[ParentID], s.[DepartmentID], up.lvl + 1 FROM up JOIN [PersonalStaff] s ON s.[ID] = up.anc WHERE up.dep IS NULL AND up.lvl < 30)
SELECT d.[ID] AS [DepartmentID], d.[Name] AS [DepartmentName] FROM up JOIN [PersonalDepartments] d ON d.[ID] = up.dep ORDER BY up.lvl LIMIT 1;
