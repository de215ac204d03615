-- Stand-in procedure (BCSqlServer): the country reference tree (O0001618): the children of a group, or the top level, with
-- the daily allowance norm (NULL where none is set) that a business trip leg takes from its picked country.
-- params: @OIDR, @Find
SELECT r.[ID], 'O0001618' || r.[ID] AS [OIDR], r.[Name] AS [Preview], r.[GroupFlag], r.[ParentID], r.[OType], r.[Code], r.[Name], r.[DailyAllowanceNorm]
FROM [Countries] r
WHERE CASE WHEN length(@OIDR) > 8 THEN r.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE ifnull(r.[ParentID], 0) = 0 END
ORDER BY r.[GroupFlag] DESC, r.[Name];
