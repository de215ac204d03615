-- Stand-in procedure (BCSqlServer): a destination's bookkeeping templates per document group (AdditionalDestinationView:
-- ID, ID2, BRTemplateID, DocumentGroupID, BRTemplateName). The templates' and groups' names live in BookkeepUI / TradeUI.
-- params: @OIDR
SELECT t.[ID], t.[ID] AS [ID2], t.[BRTemplateID], t.[DocumentGroupID], 'O0201600' || t.[BRTemplateID] AS [BRTemplateName],
  'O1000200' || t.[DocumentGroupID] AS [DocumentGroupName]
FROM [AdditionalDestinationTemplates] t WHERE 'O0001615' || t.[AdditionalDestinationID] = @OIDR ORDER BY t.[ID];
