-- Stand-in procedure (BCSqlServer): goods whose purchase and write-off accounts differ (CheckConsistencyView: name,
-- number, AccountD, AccountC). Trade documents here carry no bookkeeping entries of their own: no rows.
SELECT NULL AS [name], NULL AS [number], NULL AS [AccountD], NULL AS [AccountC], NULL AS [OIDR], NULL AS [OIDR1] WHERE 0;
