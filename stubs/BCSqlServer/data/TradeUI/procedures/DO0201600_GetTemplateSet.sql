-- Stand-in procedure (BCSqlServer): the BR templates of a document group by kind (ucBRTemplates: section = group OIDR,
-- tag = document type), with the accounts of the template's first line.
-- params: @TemplateSection, @TemplateTag
SELECT s.[ID], s.[Code], s.[BRTemplateID], a.[AccountD], a.[AccountC]
FROM [DocumentGroupTemplateSets] s LEFT JOIN [BRTemplate] t ON t.[ID] = s.[BRTemplateID]
  LEFT JOIN [BRTemplateAcc] a ON a.[ID] = (SELECT min(x.[ID]) FROM [BRTemplateAcc] x WHERE x.[BRTemplateGUID] = t.[GUID])
WHERE s.[TemplateSection] = @TemplateSection AND s.[TemplateTag] = @TemplateTag;
