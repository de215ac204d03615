-- Stand-in procedure (BCSqlServer): the catalogue's currencies with their day rate of a date, if written (CurrencyInternetRatesView:
-- FCurrencyCode, OIDR, Active, State, FixedRate, Rate, currencyRate; the view adds the bank service's rates). Date 'yyyyMMdd'.
-- params: @Date
SELECT c.[Code] AS [FCurrencyCode], 'O0002200' || c.[ID] AS [OIDR], c.[Active], c.[State], c.[FixedRate], r.[Rate], r.[currencyRate]
FROM [Currencies] c LEFT JOIN [DayRate] r ON r.[CurrencyID] = c.[ID]
  AND date(r.[DateD]) = substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2)
ORDER BY c.[Code];
