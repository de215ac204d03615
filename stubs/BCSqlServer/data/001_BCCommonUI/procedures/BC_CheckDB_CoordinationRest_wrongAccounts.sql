-- Stand-in procedure (BCSqlServer): goods-rest accounts outside class 2 (CheckConsistencyView, only for an LTL base currency:
-- Account, OIDR, OIDR1). The rest accounts are those of the goods' stock templates (BCCommonUI's good BR templates, O0000800),
-- which no table here keeps and no job writes: no rows.
SELECT NULL AS [Account], NULL AS [OIDR], NULL AS [OIDR1] WHERE 0;
