-- Stand-in procedure (BCSqlServer): documents whose entries may differ after the LTL to EUR conversion
-- (CheckConsistencyView: DateD, number, diff, AccountD, AccountC, SumA). The database here was never converted: no rows.
-- params: @Database
SELECT NULL AS [DateD], NULL AS [number], 0.0 AS [diff], NULL AS [AccountD], NULL AS [AccountC], 0.0 AS [SumA],
  NULL AS [OIDR], NULL AS [OIDR1] WHERE 0;
