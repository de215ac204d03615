-- Stand-in procedure (BCSqlServer): the templates tree: children of a group (@OIDR 'O0201600'+ID, '' or the OID for the
-- top), or with @Find the templates whose name contains it.
-- params: @OIDR, @Find
SELECT t.[ID], 'O0201600' || t.[ID] AS [OIDR], t.[Name] AS [Preview], t.[GroupFlag], t.[ParentID]
FROM [BRTemplate] t
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN t.[Name] LIKE '%' || @Find || '%' AND t.[GroupFlag] = 0
           WHEN length(@OIDR) > 8 THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(t.[ParentID], 0) = 0 END
ORDER BY t.[GroupFlag] DESC, t.[Name];
