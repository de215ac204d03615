-- Stand-in procedure (BCSqlServer): the documents a title needs (frmPersonalTitles list: DocumentType, Note, ValidTo,
-- IsRequiredSignature, DocumentName), without their content.
-- params: @OIDR
SELECT d.[ID], d.[PersonalTitleID], d.[PersonalDocumentTypeID], d.[Note], d.[ValidTo], d.[DocumentName], t.[Name] AS [DocumentType],
  ifnull(t.[IsRequiredSignature], 0) AS [IsRequiredSignature]
FROM [PersonalTitleDocuments] d LEFT JOIN [PersonalDocumentTypes] t ON t.[ID] = d.[PersonalDocumentTypeID]
WHERE 'O0001623' || d.[PersonalTitleID] = @OIDR ORDER BY d.[ID];
