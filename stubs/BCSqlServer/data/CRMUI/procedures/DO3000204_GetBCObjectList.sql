-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for the CRM projects (O3000204, table CRMProjects).
-- CRMReferenceUIO sends 'OIDR' (the kind's OID for the top level, a group's OIDR below it), or '',N'text' to find.
-- params: @OIDR, @Find
SELECT t.*, 'O3000204' || t.[ID] AS [OIDR], t.[Name] AS [Preview], NULL AS [OType] FROM [CRMProjects] t
WHERE CASE WHEN ifnull(@OIDR, '') = '' THEN t.[Name] LIKE '%' || ifnull(@Find, '') || '%'
           WHEN length(@OIDR) > 8 THEN t.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(t.[ParentID], 0) = 0 END
ORDER BY t.[GroupFlag] DESC, t.[Name];
