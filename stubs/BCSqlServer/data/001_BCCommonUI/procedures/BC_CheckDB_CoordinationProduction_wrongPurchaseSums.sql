-- Stand-in procedure (BCSqlServer): production documents whose write-off and purchase sums differ (CheckConsistencyView:
-- Date, number, pSum, sSum). There are no production documents here: no rows.
SELECT NULL AS [Date], NULL AS [number], 0.0 AS [pSum], 0.0 AS [sSum], NULL AS [OIDR], NULL AS [OIDR1] WHERE 0;
