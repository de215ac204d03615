-- Stand-in procedure (BCSqlServer): the calculation list (frmCalculateRent, "calculated"): the values calculated in the
-- period; @Created 1: only those already in an invoice, 0: those not yet invoiced. Filters as GetTaxValuesNoCalculated.
-- params: @DateFrom, @DateTo, @TaxOIDR, @ClientOIDR, @AddressOIDR, @Reserved, @Created
SELECT v.[ID] AS [id], l.*, v.[Tariff] AS [TaxTariff], v.[Value] AS [TaxValue], v.[SumA], v.[CreateDate], v.[DateFrom], v.[DateTo],
  v.[DocumentGUID], nullif(trim(ifnull(d.[Serija], '') || ' ' || ifnull(d.[Number], '')), '') AS [DocumentNumber],
  d.[Date] AS [DocumentDate], 'O1000100' || d.[ID] AS [DocumentOIDR]
FROM [RenterTaxLines] l JOIN [RenterTaxValues] v ON v.[RenterAreaTaxID] = l.[RenterAreaTaxID] LEFT JOIN [Documents] d ON d.[GUID] = v.[DocumentGUID]
WHERE date(v.[DateFrom]) BETWEEN date(@DateFrom) AND date(ifnull(nullif(@DateTo, ''), '9999-12-31'))
  AND (ifnull(@Created, 0) = 0 AND v.[DocumentGUID] IS NULL OR ifnull(@Created, 0) = 1 AND v.[DocumentGUID] IS NOT NULL)
  AND (ifnull(@TaxOIDR, '') = '' OR l.[TaxOIDR] = @TaxOIDR) AND (ifnull(@ClientOIDR, '') = '' OR l.[ClientOIDR] = @ClientOIDR)
  AND (ifnull(@AddressOIDR, '') = '' OR l.[AreaOIDR] = @AddressOIDR)
ORDER BY l.[ClientName], l.[ClientOIDR], l.[TaxType], l.[RenterAreaTaxID], v.[DateFrom];
