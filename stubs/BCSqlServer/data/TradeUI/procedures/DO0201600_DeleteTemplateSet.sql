-- Stand-in procedure (BCSqlServer): unlinks a BR template from a document group's kind (ucBRTemplates).
-- params: @ID
DELETE FROM [DocumentGroupTemplateSets] WHERE [ID] = @ID;
