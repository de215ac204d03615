-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for document groups (O1000200).
-- The row also carries its document type's code (DocumentTypeCode: the type its documents are made of).
-- params: @OIDR
SELECT g.*, 'O1000200' || g.[ID] AS [OIDR], g.[Name] AS [Preview], t.[Code] AS [DocumentTypeCode]
FROM [DocumentGroups] g LEFT JOIN [DocumentTypes] t ON t.[ID] = g.[DocumentTypeID]
WHERE g.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
