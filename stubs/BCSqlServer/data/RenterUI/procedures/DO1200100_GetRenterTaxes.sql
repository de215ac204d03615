-- Stand-in procedure (BCSqlServer): the taxes of a client's premises (the client card's taxes list; depended source
-- RenterAreaTaxes). ResultTariff is the individual tariff or the tariff valid at the date (the card sends yyyyMMdd;
-- today when not given); ResultValue the individual value or the client's area.
-- params: @OIDR, @Date
SELECT t.*, tt.[Name] AS [TaxTypeName], 'O1200200' || tt.[ID] AS [TaxOIDR], 'O1200600' || a.[ID] AS [AreaOIDR],
  CAST(ifnull(t.[IndividualTariff], (SELECT r.[Tariff] FROM [RenterTaxTariffs] r WHERE r.[RenterTaxID] = tt.[ID]
     AND date(r.[ValidFrom]) <= ifnull(date(substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2)), date('now'))
     ORDER BY r.[ValidFrom] DESC LIMIT 1)) AS REAL) AS [ResultTariff],
  ac.[ClientArea], CAST(ifnull(t.[IndividualValue], ac.[ClientArea]) AS REAL) AS [ResultValue],
  s.[Name] || ' ' || b.[BuildingNumber] || '-' || a.[Number] AS [Address], ac.[RenterClientID] AS [RenterClientId]
FROM [RenterAreaTaxes] t JOIN [RenterAreaClients] ac ON ac.[ID] = t.[RenterAreaClientID] JOIN [RenterTaxTypes] tt ON tt.[ID] = t.[RenterTaxTypeID]
  JOIN [RenterObjectAddressAreas] a ON a.[ID] = t.[RenterAddressAreaID] JOIN [RenterObjectAddress] b ON b.[ID] = a.[RenterObjectAddressID]
  LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID]
WHERE ac.[RenterClientID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY tt.[Name];
