-- Stand-in procedure (BCSqlServer): goods the firm bought, found by name (FirmView). They come from trade documents
-- (TradeUI): empty here.
-- params: @OIDR, @Find
SELECT NULL AS [OIDR], NULL AS [DocOIDR], NULL AS [OType], NULL AS [GoodName], NULL AS [Comment], NULL AS [Number],
  NULL AS [Date], 0.0 AS [Amount] WHERE 0;
