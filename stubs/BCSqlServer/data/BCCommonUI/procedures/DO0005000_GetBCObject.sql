-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for templates and documents (O0005000).
-- params: @OIDR
SELECT e.*, 'O0005000' || e.[ID] AS [OIDR], e.[Name] AS [Preview] FROM [ExportDocuments] e WHERE e.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
