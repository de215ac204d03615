-- Stand-in procedure (BCSqlServer): the currencies for ContractView (Code, ID, BaseCurrency = the own firm's base currency); the date
-- (the culture's short date) is not used.
-- params: @Date
SELECT c.[ID], c.[Code], c.[Name], CASE WHEN c.[ID] = (SELECT f.[BaseCurrencyID] FROM [Firms] f WHERE f.[IsMyFirm] = 1 LIMIT 1) THEN 1 ELSE 0 END AS [BaseCurrency]
FROM [Currencies] c ORDER BY 4 DESC, c.[Code];
