-- Stand-in procedure (BCSqlServer): the schedule templates tree (O0100400): the children of a group, or the top level.
-- params: @OIDR
SELECT r.[ID], 'O0100400' || r.[ID] AS [OIDR], r.[Name] AS [Preview], r.[GroupFlag], r.[OType], r.[ParentID], r.[Name],
  r.[WorkRegimeNumber], r.[DefaultFlag]
FROM [PersonalWorkRegimes] r
WHERE CASE WHEN length(@OIDR) > 8 THEN r.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE ifnull(r.[ParentID], 0) = 0 END
ORDER BY r.[GroupFlag] DESC, r.[Name];
