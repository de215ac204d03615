-- Stand-in procedure (BCSqlServer): the order types tree (O0100600): groups and types under a group, or the top level.
-- params: @OIDR
SELECT t.[ID], 'O0100600' || t.[ID] AS [OIDR], t.[Name] AS [Preview], t.[GroupFlag], t.[ParentID], t.[OType], t.[OrderCategoryID],
  t.[Name]
FROM [PersonalOrderTypes] t
WHERE CASE WHEN length(@OIDR) > 8 THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) ELSE ifnull(t.[ParentID], 0) = 0 END
ORDER BY t.[GroupFlag] DESC, t.[Name];
