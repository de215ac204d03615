-- Stand-in procedure (BCSqlServer): a good's bookkeeping templates (GoodView, GoodGroupView). Templates belong to
-- BookkeepUI: empty here.
-- params: @OIDR
SELECT NULL AS [OIDR], NULL AS [GoodBRTemplateTypeName], NULL AS [BRTemplateName], 0 AS [Inherited] WHERE 0;
