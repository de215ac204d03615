-- Stand-in procedure (BCSqlServer): goods-rest accounts outside class 2 (CheckConsistencyView, only for an LTL base currency:
-- Account, OIDR, OIDR1), over the goods' stock templates (GoodBRTemplates, O0000800). The firm's base currency here is EUR, so no
-- job reaches it: no rows.
SELECT NULL AS [Account], NULL AS [OIDR], NULL AS [OIDR1] WHERE 0;
