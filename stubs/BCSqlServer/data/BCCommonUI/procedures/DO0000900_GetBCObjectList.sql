-- Stand-in procedure (BCSqlServer): the security components (O0000900) with a role's or user's permission on each
-- (frmSecurity tree, Permission frame): ID, OIDR, Preview, OType ('Group' = a folder: a component that holds others), Icon,
-- Type, ComponentID, Access, AccessDeny (BCSecurity bit mask).
-- params: @OIDR, @SecName
SELECT c.[ID], 'O0000900' || c.[ID] AS [OIDR], c.[Name] AS [Preview], CASE WHEN EXISTS (SELECT 1 FROM [BC_Components] x WHERE x.[ParentID] = c.[ID]) THEN 'Group' ELSE 'Component' END AS [OType],
  c.[Icon], c.[Type], c.[ComponentID], ifnull(p.[AccessDeny], 0) AS [Access], ifnull(p.[AccessDeny], 0) AS [AccessDeny]
FROM [BC_Components] c LEFT JOIN [BC_Permissions] p ON p.[ComponentID] = c.[ComponentID] AND p.[UserName] = @SecName
WHERE c.[ParentID] = CASE WHEN length(@OIDR) > 8 THEN CAST(substr(@OIDR, 9) AS INTEGER) ELSE 0 END ORDER BY c.[SortOrder];
