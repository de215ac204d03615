-- Stand-in procedure (BCSqlServer): the regions list (reference O0001619). ReferenceUIO sends the list's OID, '' and the
-- group view setting; a search sends '' and the text.
-- params: @OIDR, @Find, @ByGroup
SELECT r.[ID], 'O0001619' || r.[ID] AS [OIDR], r.[Name] AS [Preview], r.[GroupFlag], r.[ParentID], 'T' AS [OType]
FROM [Regions] r WHERE CASE WHEN length(@OIDR) > 8 THEN r.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
  ELSE ifnull(@Find, '') = '' OR r.[Name] LIKE '%' || @Find || '%' END ORDER BY r.[Name];
