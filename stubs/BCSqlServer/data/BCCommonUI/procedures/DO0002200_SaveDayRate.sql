-- Stand-in procedure (BCSqlServer): writes a currency's day rate of a date, by its code (CurrencyInternetRatesView "write rate");
-- Rate per base currency unit, currencyRate as the view computed it. Date 'yyyyMMdd'.
-- params: @Code, @Date, @Rate, @CurrencyRate
INSERT INTO [DayRate] ([CurrencyID], [DateD], [Rate], [currencyRate])
SELECT c.[ID], substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) || ' 00:00:00', @Rate, @CurrencyRate
FROM [Currencies] c WHERE c.[Code] = @Code
ON CONFLICT ([CurrencyID], [DateD]) DO UPDATE SET [Rate] = excluded.[Rate], [currencyRate] = excluded.[currencyRate];
