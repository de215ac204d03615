-- Stand-in procedure (BCSqlServer): the regions list (reference O0001619). ReferenceUIO sends the list's OID, '' and the
-- group view setting; a search sends '' and the text.
-- params: @OIDR, @Find, @ByGroup
SELECT r.[ID], 'O0001619' || r.[ID] AS [OIDR], r.[Name] AS [Preview], r.[GroupFlag], r.[ParentID], 'T' AS [OType]
FROM [Regions] r WHERE ifnull(@Find, '') = '' OR r.[Name] LIKE '%' || @Find || '%' ORDER BY r.[Name];
