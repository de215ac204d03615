-- Stand-in procedure (BCSqlServer): a building's taxes (depended source RenterAddressTaxes, saved back to it) with the tax
-- type's name and newest tariff; TaxValidTo/TariffValidTo are open ends as a far date (the card filters by date).
-- params: @OIDR
SELECT x.*, tt.[Name] AS [TaxTypeName], 'O1200200' || tt.[ID] AS [TaxOIDR], tt.[InputType], r.[Tariff], r.[ValidFrom] AS [TariffValidFrom],
  ifnull(r.[ValidTo], '2099-12-31') AS [TariffValidTo], x.[ValidFrom] AS [TaxValidFrom], ifnull(x.[ValidTo], '2099-12-31') AS [TaxValidTo],
  CAST(ifnull(x.[IndividualTariff], r.[Tariff]) AS REAL) AS [ResultTariff], x.[IndividualValue] AS [ResultValue]
FROM [RenterAddressTaxes] x JOIN [RenterTaxTypes] tt ON tt.[ID] = x.[RenterTaxTypeID]
  LEFT JOIN [RenterTaxTariffs] r ON r.[ID] = (SELECT r2.[ID] FROM [RenterTaxTariffs] r2 WHERE r2.[RenterTaxID] = tt.[ID] ORDER BY r2.[ValidFrom] DESC LIMIT 1)
WHERE x.[RenterAddressID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY tt.[Name];
