-- Stand-in procedure (BCSqlServer): makes a currency the base currency (CurrencyUIO menu), also for the registered firm.
-- params: @OIDR
UPDATE [Currencies] SET [BaseCurrency] = CASE WHEN 'O0002200' || [ID] = @OIDR THEN 1 ELSE 0 END;
UPDATE [Firms] SET [BaseCurrencyID] = CAST(substr(@OIDR, 9) AS INTEGER) WHERE [IsMyFirm] = 1;
