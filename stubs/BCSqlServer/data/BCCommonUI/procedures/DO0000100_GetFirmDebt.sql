-- Stand-in procedure (BCSqlServer): a client's debt (FirmUIO.Prepare_MyDebtResult: Sum220 firm account, Sum240 our debt,
-- Sum450 firm debt, Sum460 our credit, Limit, LimitTerm, LimitDays). The ledger is BookkeepUI's: no debt here.
-- params: @OIDR
SELECT 0.0 AS [Sum220], 0.0 AS [Sum240], 0.0 AS [Sum450], 0.0 AS [Sum460], 1000000.0 AS [Limit], 0 AS [LimitTerm], 0 AS [LimitDays];
