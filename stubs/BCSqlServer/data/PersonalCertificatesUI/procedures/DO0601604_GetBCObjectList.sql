-- Stand-in procedure (BCSqlServer): the tree of the training document types reference (O0601604). PersonalSReferenceUIO sends the clicked OIDR
-- (the reference's own OID for the top level, a group's OIDR for its items); a find sends '', N'text'.
-- params: @OIDR, @Find
SELECT c.*, 'O0601604' || c.[ID] AS [OIDR], c.[Name] AS [Preview], '' AS [Settings]
FROM [PersonalSTrainingDocumentTypes] c
WHERE CASE WHEN @Find IS NOT NULL THEN c.[Name] LIKE '%' || @Find || '%'
           ELSE coalesce(c.[ParentID], 0) = CASE WHEN length(@OIDR) > 8 THEN CAST(substr(@OIDR, 9) AS INTEGER) ELSE 0 END END
ORDER BY c.[GroupFlag] DESC, c.[Name];
