-- Stand-in procedure (BCSqlServer): goods-rest accounts outside class 2 (CheckConsistencyView, only for an LTL base
-- currency). The goods' bookkeeping templates (BookkeepUI) hold no such account here: no rows.
SELECT NULL AS [Account], NULL AS [OIDR], NULL AS [OIDR1] WHERE 0;
