-- Stand-in procedure (BCSqlServer): links a BR template to a document group's kind (ucBRTemplates).
-- params: @TemplateSection, @TemplateTag, @BRTemplateID, @Code
INSERT INTO [DocumentGroupTemplateSets] ([TemplateSection], [TemplateTag], [Code], [BRTemplateID])
VALUES (@TemplateSection, @TemplateTag, @Code, @BRTemplateID);
