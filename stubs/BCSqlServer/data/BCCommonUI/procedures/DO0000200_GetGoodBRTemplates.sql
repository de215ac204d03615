-- Stand-in procedure (BCSqlServer): a good's (or group's) stock templates, one row per kind (GoodView, GoodGroupView, frmGood:
-- GoodBRTemplateTypeName, BRTemplateName, ID = its own template row, ID2 = the row inherited from its nearest group,
-- GoodBRTemplateTypeOIDR); OIDR opens its own row (O0000800), none for a kind it has no row of.
-- params: @OIDR
SELECT CASE WHEN e.[Depth] = 0 THEN 'O0000800' || e.[ID] END AS [OIDR], CASE WHEN e.[Depth] = 0 THEN e.[ID] END AS [ID],
  CASE WHEN e.[Depth] > 0 THEN e.[ID] END AS [ID2], 'O0001613' || k.[ID] AS [GoodBRTemplateTypeOIDR], k.[Name] AS [GoodBRTemplateTypeName],
  b.[Name] AS [BRTemplateName]
FROM [GoodBRTemplateTypes] k
  LEFT JOIN [GoodBRTemplatesInEffect] e ON e.[GoodBRTemplateTypeID] = k.[ID] AND e.[GoodID] = CAST(substr(@OIDR, 9) AS INTEGER)
  LEFT JOIN [BRTemplate] b ON b.[ID] = e.[BRTemplateID]
WHERE k.[GroupFlag] = 0 ORDER BY k.[ID];
