-- Stand-in procedure (BCSqlServer): documents with goods found by name, from a good's card (GoodView). Trade documents
-- (TradeUI): empty here.
-- params: @OIDR, @Find
SELECT NULL AS [OIDR], NULL AS [DocOIDR], NULL AS [OType], NULL AS [GoodName], NULL AS [Comment], NULL AS [Number],
  NULL AS [Date], 0.0 AS [Amount] WHERE 0;
