-- Stand-in procedure (BCSqlServer): what the printable tags of a trade document need besides its row: the currency's code
-- and name, the manager's name and title.
-- params: @OIDR
SELECT d.[ID], c.[Code] AS [CurrencyCode], c.[Name] AS [CurrencyName], trim(ifnull(u.[Name], '') || ' ' || ifnull(u.[LastName], '')) AS [ManagerName],
  ifnull(u.[UsrTitle], '') AS [ManagerTitleName]
FROM [Documents] d LEFT JOIN [Currencies] c ON c.[ID] = d.[CurrencyID] LEFT JOIN [Users] u ON u.[ID] = d.[ManagerID]
WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
