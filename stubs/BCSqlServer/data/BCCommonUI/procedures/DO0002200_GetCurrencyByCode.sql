-- Stand-in procedure (BCSqlServer): a currency found by its code (BCMainUI.GetSumByWords, ShowCurrencyRateDialog read OIDR).
-- params: @Code
SELECT c.*, 'O0002200' || c.[ID] AS [OIDR] FROM [Currencies] c WHERE c.[Code] = @Code;
