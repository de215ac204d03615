-- Stand-in procedure (BCSqlServer): the calculation list (frmCalculateRent, "all"): every premise tax of the period
-- (dates in the client's short format; an empty To: open) with its values calculated in the period, if any, and the
-- invoice a value went into; filtered by tax type, client and premise OIDR ('' = all). Rows come grouped by client, then tax.
-- params: @DateFrom, @DateTo, @TaxOIDR, @ClientOIDR, @AddressOIDR
SELECT v.[ID] AS [id], l.*, CAST(ifnull(v.[Tariff], l.[LineTariff]) AS REAL) AS [TaxTariff],
  CAST(ifnull(v.[Value], l.[LineValue]) AS REAL) AS [TaxValue], v.[SumA], v.[CreateDate], v.[DateFrom], v.[DateTo], v.[DocumentGUID],
  nullif(trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')), '') AS [DocumentNumber], d.[Date] AS [DocumentDate],
  'O1000100' || d.[ID] AS [DocumentOIDR]
FROM [RenterTaxLines] l LEFT JOIN [RenterTaxValues] v ON v.[RenterAreaTaxID] = l.[RenterAreaTaxID]
  AND date(v.[DateFrom]) BETWEEN date(@DateFrom) AND date(ifnull(nullif(@DateTo, ''), '9999-12-31'))
  LEFT JOIN [Documents] d ON d.[GUID] = v.[DocumentGUID]
WHERE date(l.[TaxValidFrom]) <= date(ifnull(nullif(@DateTo, ''), '9999-12-31')) AND (l.[TaxValidTo] IS NULL OR date(l.[TaxValidTo]) >= date(@DateFrom))
  AND (ifnull(@TaxOIDR, '') = '' OR l.[TaxOIDR] = @TaxOIDR) AND (ifnull(@ClientOIDR, '') = '' OR l.[ClientOIDR] = @ClientOIDR)
  AND (ifnull(@AddressOIDR, '') = '' OR l.[AreaOIDR] = @AddressOIDR)
ORDER BY l.[ClientName], l.[ClientOIDR], l.[TaxType], l.[RenterAreaTaxID], v.[DateFrom];
