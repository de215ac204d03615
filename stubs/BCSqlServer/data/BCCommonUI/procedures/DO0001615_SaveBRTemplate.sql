-- Stand-in procedure (BCSqlServer): adds (@ID null) or changes a destination's template for a document group
-- (AdditionalDestinationTamplateView).
-- params: @OIDR, @ID, @BRTemplateID, @DocumentGroupID
INSERT INTO [AdditionalDestinationTemplates] ([ID], [AdditionalDestinationID], [BRTemplateID], [DocumentGroupID])
VALUES (@ID, CAST(substr(@OIDR, 9) AS INTEGER), @BRTemplateID, @DocumentGroupID)
ON CONFLICT ([ID]) DO UPDATE SET [BRTemplateID] = excluded.[BRTemplateID], [DocumentGroupID] = excluded.[DocumentGroupID];
