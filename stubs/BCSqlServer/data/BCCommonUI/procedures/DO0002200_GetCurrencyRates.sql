-- Stand-in procedure (BCSqlServer): a currency's day rates in a period (CurrencyView list, currency-rate dialog); the rows
-- are the DayRate table's, saved back by the client. Dates come as 'yyyyMMdd'.
-- params: @OIDR, @DateFrom, @DateTo
SELECT r.* FROM [DayRate] r WHERE 'O0002200' || r.[CurrencyID] = @OIDR
  AND date(r.[DateD]) BETWEEN substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2)
                          AND substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2)
ORDER BY r.[DateD];
