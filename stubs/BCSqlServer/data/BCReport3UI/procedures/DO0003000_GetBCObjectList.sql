-- Stand-in procedure (BCSqlServer): the report catalogue (O0003000). BCReport3UIO sends '', user, the catalogue's
-- Settings (the owner module's OID) for the top level, or the group's OIDR, user, '' for a group's children; BookkeepUI's
-- journals (CommonJournalUIO) add their base class, so each catalogue gets the reports of its own base class (or none).
-- params: @ParentOIDR, @UserName, @FOID, @BaseClass
SELECT r.[ID], 'O0003000' || r.[ID] AS [OIDR], r.[Name] AS [Preview], r.[GroupFlag], r.[ParentID], r.[FOID] AS [Settings],
  r.[FOID], r.[ReportType], r.[OType]
FROM [Reports3] r
WHERE CASE WHEN length(@ParentOIDR) > 8 THEN r.[ParentID] = CAST(substr(@ParentOIDR, 9) AS INTEGER)
           ELSE ifnull(r.[ParentID], 0) = 0 AND r.[FOID] = @FOID END
  AND ifnull(r.[BaseClass], '') = ifnull(@BaseClass, '')
ORDER BY r.[GroupFlag] DESC, r.[Name];
