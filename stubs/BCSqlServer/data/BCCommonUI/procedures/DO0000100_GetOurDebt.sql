-- Stand-in procedure (BCSqlServer): the debt of our own firm (FirmUIO; as GetFirmDebt). The ledger is BookkeepUI's.
-- params: @OIDR
SELECT 0.0 AS [Sum220], 0.0 AS [Sum240], 0.0 AS [Sum450], 0.0 AS [Sum460], 1000000.0 AS [Limit], 0 AS [LimitTerm], 0 AS [LimitDays];
