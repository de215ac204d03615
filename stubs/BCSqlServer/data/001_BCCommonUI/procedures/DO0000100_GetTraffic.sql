-- Stand-in procedure (BCSqlServer): the firm's documents in a period (FirmView list). Documents belong to other modules
-- (TradeUI, BookkeepUI): the list is empty here, with the columns the view reads.
-- params: @OIDR, @DateFrom, @DateTo, @UserName
SELECT NULL AS [OIDR], NULL AS [OType], NULL AS [DocName], NULL AS [Number], NULL AS [Date], 0.0 AS [Suma], 0.0 AS [Debt],
  1 AS [Sign], NULL AS [Comment], 0 AS [Completed], NULL AS [PayDate], 0 AS [GID] WHERE 0;
