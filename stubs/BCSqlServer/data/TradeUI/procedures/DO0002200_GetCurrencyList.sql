-- Stand-in procedure (BCSqlServer): the currencies a document can be in (DocumentOrderView, frmDocumentOffer) with the
-- rate of the date (@Date, yyyyMMdd), the base currency first.
-- params: @Date
SELECT c.[ID], c.[Code], c.[Name], c.[BaseCurrency],
  ifnull((SELECT r.[Rate] FROM [DayRate] r WHERE r.[CurrencyID] = c.[ID] AND r.[DateD] <= substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2)
          || '-' || substr(@Date, 7, 2) || ' 23:59:59' ORDER BY r.[DateD] DESC LIMIT 1), 1.0) AS [Rate]
FROM [Currencies] c WHERE ifnull(c.[Active], 1) = 1 ORDER BY c.[BaseCurrency] DESC, c.[Code];
