-- Stand-in procedure (BCSqlServer): drops the BR template links of a deleted document group (DocumentGroupsUIO.DeleteBCObject
-- through the templates object O0201600).
-- params: @TemplateSection
DELETE FROM [DocumentGroupTemplateSets] WHERE [TemplateSection] = @TemplateSection;
