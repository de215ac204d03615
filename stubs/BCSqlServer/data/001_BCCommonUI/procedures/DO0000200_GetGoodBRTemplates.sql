-- Stand-in procedure (BCSqlServer): a good's stock templates by template type (GoodView, GoodGroupView: GoodBRTemplateTypeName,
-- BRTemplateName, ID, ID2 = inherited from the group, GoodBRTemplateTypeOIDR). They are BCCommonUI's good BR templates
-- (O0000800, over BookkeepUI's templates), which no table here keeps and no job writes: no rows.
-- params: @OIDR
SELECT NULL AS [OIDR], NULL AS [ID], NULL AS [ID2], NULL AS [GoodBRTemplateTypeOIDR], NULL AS [GoodBRTemplateTypeName],
  NULL AS [BRTemplateName] WHERE 0;
