-- Stand-in procedure (BCSqlServer): a client's calculated values of the period not yet invoiced (frmGenerateInvoices:
-- table RenterTaxValues, whose DocumentGUID is saved with the invoice), with what an invoice line needs (the tax type's
-- good and unit, tariff for the whole period, the client's number and address); rows of one premise tax next to each
-- other. Premise and tax OIDR ('' = all) narrow it.
-- A client numbered automatically (no ClientInternalCode) gets its ID as its number, as its card shows it.
-- params: @DateFrom, @DateTo, @ClientOIDR, @Mode, @AreaOIDR, @TaxOIDR
SELECT v.*, l.[PeriodicityByMonth], l.[SumValueInInvoice], ifnull(l.[ClientInternalCode], l.[RenterClientID]) AS [ClientInternalCode],
  l.[AddressId], r.[TariffFullPeriod], l.[Factor] AS [factor],
  ifnull(g.[AmountPrecision], 0) AS [AmountPrecision], l.[GoodId], l.[MeasureId], l.[ClientName], l.[ClientOIDR], l.[PayerOIDR], l.[ValidFrom],
  l.[ValidTo], l.[MunicipalityID]
FROM [RenterTaxValues] v JOIN [RenterTaxLines] l ON l.[RenterAreaTaxID] = v.[RenterAreaTaxID] LEFT JOIN [RenterTaxTariffs] r ON r.[ID] = v.[RenterTaxTariffID]
  LEFT JOIN [Goods] g ON g.[ID] = l.[GoodId]
WHERE v.[DocumentGUID] IS NULL AND date(v.[DateFrom]) BETWEEN date(@DateFrom) AND date(@DateTo) AND l.[ClientOIDR] = @ClientOIDR
  AND (ifnull(@AreaOIDR, '') = '' OR l.[AreaOIDR] = @AreaOIDR) AND (ifnull(@TaxOIDR, '') = '' OR l.[TaxOIDR] = @TaxOIDR)
ORDER BY v.[RenterAreaTaxID], v.[DateFrom];
