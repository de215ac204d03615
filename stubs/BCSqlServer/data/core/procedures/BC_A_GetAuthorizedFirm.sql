-- Stand-in procedure (BCSqlServer): the firm the database is registered to, with its base currency
-- (BCMainUI.UserAuthorize: MyCompanyInfo, BaseCurrency, BaseCurrencyID; SystemAuthorization: OIDR; ReportUI GetMyFirm: Director).
SELECT f.*, 'O0000100' || f.[ID] AS [OIDR], f.[Name] AS [Preview], f.[DirectorName] AS [Director], c.[Code] AS [BaseCurrency]
FROM [Firms] f LEFT JOIN [Currencies] c ON c.[ID] = f.[BaseCurrencyID]
WHERE f.[IsMyFirm] = 1;
