-- Stand-in procedure (BCSqlServer): the chart of accounts tree: classes ('' or the OID), an account's children
-- ('O0200400'+ID), every account in number order ('All', AccountPlanListView), or with @Find those whose number or
-- name contains it.
-- params: @OIDR, @Find
SELECT a.[ID], 'O0200400' || a.[ID] AS [OIDR], a.[Account] || ' ' || a.[Name] AS [Preview], a.[GroupFlag], a.[ParentID],
  a.[Account], a.[Name], a.[Type], a.[OType]
FROM [BRAccountPlan] a
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN a.[Account] LIKE @Find || '%' OR a.[Name] LIKE '%' || @Find || '%'
           WHEN @OIDR = 'All' THEN 1
           WHEN length(@OIDR) > 8 THEN a.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(a.[ParentID], 0) = 0 END
ORDER BY a.[Account];
