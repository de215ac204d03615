-- Stand-in procedure (BCSqlServer): the department reference tree (O0001604): the children of a group, or the top level.
-- params: @OIDR, @Find
SELECT r.[ID], 'O0001604' || r.[ID] AS [OIDR], r.[Name] AS [Preview], r.[GroupFlag], r.[ParentID], r.[OType], r.[Code], r.[Name]
FROM [PersonalDepartments] r
WHERE CASE WHEN length(@OIDR) > 8 THEN r.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE ifnull(r.[ParentID], 0) = 0 END
ORDER BY r.[GroupFlag] DESC, r.[Name];
