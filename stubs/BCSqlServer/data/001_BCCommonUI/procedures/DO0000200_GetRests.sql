-- Stand-in procedure (BCSqlServer): a good's rests by purchase (GoodView). They come from trade documents (TradeUI): empty.
-- params: @OIDR
SELECT NULL AS [OIDR], NULL AS [OType], NULL AS [DocName], NULL AS [Number], NULL AS [Date], NULL AS [Addressee],
  0.0 AS [Amount], NULL AS [Measure], 0.0 AS [Price], 0.0 AS [Rest], 0.0 AS [Reserved], NULL AS [LName], 0.0 AS [SalePrice] WHERE 0;
