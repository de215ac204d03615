-- Stand-in procedure (BCSqlServer): documents that reserve the good (GoodView). Trade documents (TradeUI): empty here.
-- params: @OIDR
SELECT NULL AS [OIDR], NULL AS [Number], NULL AS [Date], NULL AS [Addressee], 0.0 AS [Amount] WHERE 0;
