-- Stand-in procedure (BCSqlServer): a good's movement in documents (GoodView). Trade documents (TradeUI): empty here,
-- with the columns the view reads.
-- params: @OIDR, @DateFrom, @DateTo, @LocationID
SELECT NULL AS [ID], NULL AS [OIDR], NULL AS [OType], NULL AS [DocName], NULL AS [Number], NULL AS [Date], NULL AS [Addressee],
  0.0 AS [Amount], NULL AS [Measure], 0.0 AS [Price], 0.0 AS [Suma], NULL AS [Comment], NULL AS [LName], NULL AS [CODE],
  1.0 AS [CurrencyRate], 0.0 AS [CurrencyPrice], 0.0 AS [CurremcySuma], NULL AS [SourcerName], 0.0 AS [Cost], 1 AS [Sign],
  0 AS [PurchaseID], NULL AS [PurchDate], NULL AS [SaleID] WHERE 0;
