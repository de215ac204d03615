-- Stand-in procedure (BCSqlServer): a client's premise taxes with their calculated values (the client card's values list,
-- rows of one tax next to each other); Number and the invoice dates belong to the invoice a value went into.
-- params: @OIDR
SELECT v.[ID] AS [id], l.[RenterAreaTaxID], l.[TaxType], CAST(ifnull(v.[Tariff], l.[LineTariff]) AS REAL) AS [TaxTariff],
  CAST(ifnull(v.[Value], l.[LineValue]) AS REAL) AS [TaxValue], l.[PeriodicityByMonth], v.[SumA], v.[CreateDate], v.[DateFrom], v.[DateTo],
  nullif(trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')), '') AS [Number], d.[Date] AS [InvoceDate],
  d.[CreationDate] AS [InvoceCreationDate], NULL AS [CreditDocumentNumber], l.[CanceledDate], l.[ClientOIDR], l.[ClientName], l.[AddressName],
  l.[InputType], l.[ValidFrom], l.[ValidTo]
FROM [RenterTaxLines] l LEFT JOIN [RenterTaxValues] v ON v.[RenterAreaTaxID] = l.[RenterAreaTaxID] LEFT JOIN [Documents] d ON d.[GUID] = v.[DocumentGUID]
WHERE l.[RenterClientID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY l.[TaxType], l.[RenterAreaTaxID], v.[DateFrom];
