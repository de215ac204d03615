-- Stand-in procedure (BCSqlServer): the meter readings of the period (frmCalculateRent's counters tab and rptCounter's
-- act): premise (OIDR), client, tax group and tax, the reading before and at the month's end, the quantity and its sum;
-- filtered by tax, client and premise OIDR ('' = all). Rows of one premise, then client, next to each other.
-- params: @DateFrom, @DateTo, @TaxOIDR, @ClientOIDR, @AddressOIDR
SELECT l.[AreaOIDR] AS [OIDR], l.[AddressName], l.[ClientOIDR], l.[ClientName], l.[RenterClientID], g.[Name] AS [GroupName], l.[TaxType] AS [TaxName],
  v.[DateFrom], v.[CounterFrom], v.[CounterValue], v.[Value], v.[Tariff], v.[SumA], 'O1000100' || d.[ID] AS [DocumentOIDR]
FROM [RenterTaxValues] v JOIN [RenterTaxLines] l ON l.[RenterAreaTaxID] = v.[RenterAreaTaxID] JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID]
  LEFT JOIN [RenterAreaTaxesGroups] g ON g.[ID] = t.[RenterAreaTaxesGroupID] LEFT JOIN [Documents] d ON d.[GUID] = v.[DocumentGUID]
WHERE l.[InputType] = 0 AND date(v.[DateFrom]) BETWEEN date(@DateFrom) AND date(ifnull(nullif(@DateTo, ''), '9999-12-31'))
  AND (ifnull(@TaxOIDR, '') = '' OR l.[TaxOIDR] = @TaxOIDR) AND (ifnull(@ClientOIDR, '') = '' OR l.[ClientOIDR] = @ClientOIDR)
  AND (ifnull(@AddressOIDR, '') = '' OR l.[AreaOIDR] = @AddressOIDR)
ORDER BY l.[AddressName], l.[AreaOIDR], l.[ClientName], g.[Name], v.[DateFrom];
