-- Stand-in procedure (BCSqlServer): a premise's taxes (depended source RenterAreaTaxes, saved back to it) with the tax
-- type, its newest tariff, the value (individual, else the paying client's area), the paying client and the tax group.
-- params: @OIDR
SELECT t.*, tt.[Name] AS [TaxTypeName], 'O1200200' || tt.[ID] AS [TaxOIDR], tt.[InputType], tt.[IndicatorContainer], r.[Tariff], r.[TariffFullPeriod],
  CAST(ifnull(t.[IndividualTariff], r.[Tariff]) AS REAL) AS [ResultTariff], CAST(ifnull(t.[IndividualValue], ac.[ClientArea]) AS REAL) AS [ResultValue], g.[Name] AS [GroupName],
  ac.[ClientArea], ac.[RenterClientID], ifnull(f.[Name], c.[Name]) AS [ClientName], ifnull(f.[Name], c.[Name]) AS [Preview], c.[ClientOIDR]
FROM [RenterAreaTaxes] t JOIN [RenterTaxTypes] tt ON tt.[ID] = t.[RenterTaxTypeID] LEFT JOIN [RenterAreaClients] ac ON ac.[ID] = t.[RenterAreaClientID]
  LEFT JOIN [RenterTaxTariffs] r ON r.[ID] = (SELECT r2.[ID] FROM [RenterTaxTariffs] r2 WHERE r2.[RenterTaxID] = tt.[ID] ORDER BY r2.[ValidFrom] DESC LIMIT 1)
  LEFT JOIN [RenterAreaTaxesGroups] g ON g.[ID] = t.[RenterAreaTaxesGroupID] LEFT JOIN [RenterClients] c ON c.[ID] = ac.[RenterClientID]
  LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR]
WHERE t.[RenterAddressAreaID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY tt.[Name];
