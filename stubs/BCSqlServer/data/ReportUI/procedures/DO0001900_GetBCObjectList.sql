-- Stand-in procedure (BCSqlServer): the report catalogue (O0001900). BCReportUIO sends '', user, the catalogue's
-- Settings (the owner module's OID) for the top level, or the group's OIDR, user, '' for a group's children.
-- Settings of each row is its FOID (GetMenu's permission key CBCReportLock + FOID).
-- params: @ParentOIDR, @UserName, @FOID
SELECT r.[ID], 'O0001900' || r.[ID] AS [OIDR], r.[Name] AS [Preview], r.[GroupFlag], r.[ParentID], r.[FOID] AS [Settings],
  r.[ReportType]
FROM [Reports2] r
WHERE CASE WHEN length(@ParentOIDR) > 8 THEN r.[ParentID] = CAST(substr(@ParentOIDR, 9) AS INTEGER)
           ELSE ifnull(r.[ParentID], 0) = 0 AND r.[FOID] = @FOID END
ORDER BY r.[GroupFlag] DESC, r.[Name];
