-- Stand-in procedure (BCSqlServer): a template's lines with the addressees each requires (frmTemplateSelect ->
-- BROperUIO.AddBRRecordsViaTemplate: one row per line and addressee kind; GUID groups the rows of one line).
-- params: @TemplateOIDR
SELECT ta.[ID], ta.[GUID], ta.[AccountD], ta.[AccountC], ta.[Factor], 'O0201600' || t.[ID] AS [BRTemplateOIDR], a.[FOID], a.[Sign]
FROM [BRTemplate] t JOIN [BRTemplateAcc] ta ON ta.[BRTemplateGUID] = t.[GUID] LEFT JOIN [BRTemplateAddr] a ON a.[BRTemplateAccGUID] = ta.[GUID]
WHERE t.[ID] = CAST(substr(@TemplateOIDR, 9) AS INTEGER) ORDER BY ta.[ID], a.[ID];
