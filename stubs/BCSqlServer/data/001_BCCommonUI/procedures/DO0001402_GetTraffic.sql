-- Stand-in procedure (BCSqlServer): the documents of one of the persons in a period (PersonalView). Documents belong to other
-- modules: empty here, with the columns the view reads.
-- params: @OIDR, @DateFrom, @DateTo
SELECT NULL AS [OIDR], NULL AS [OType], NULL AS [DocName], NULL AS [Number], NULL AS [Date], 0.0 AS [Suma], 0.0 AS [Debt],
  1 AS [Sign] WHERE 0;
