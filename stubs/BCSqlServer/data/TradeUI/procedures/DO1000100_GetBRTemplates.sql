-- Stand-in procedure (BCSqlServer): the accounts of the BR templates that a document's BR lines are made by
-- (DocumentsUIO.PrepareDocumentTemplatesForSave: @TemplateIDs as '#5#6#'): each template's first line.
-- params: @TemplateIDs
SELECT t.[ID], a.[ID] AS [BRTemplateAccID], a.[AccountD], a.[AccountC]
FROM [BRTemplate] t JOIN [BRTemplateAcc] a ON a.[ID] = (SELECT min(x.[ID]) FROM [BRTemplateAcc] x WHERE x.[BRTemplateGUID] = t.[GUID])
WHERE instr(@TemplateIDs, '#' || t.[ID] || '#') > 0 ORDER BY t.[ID];
