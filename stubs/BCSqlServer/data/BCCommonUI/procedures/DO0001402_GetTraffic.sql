-- Stand-in procedure (BCSqlServer): the trade documents addressed to one of the persons in a period (PersonalView: DocName,
-- Number, Date, Suma, Debt, Sign), as for a firm.
-- params: @OIDR, @DateFrom, @DateTo
exec DO0000100_GetTraffic @OIDR, @DateFrom, @DateTo;
