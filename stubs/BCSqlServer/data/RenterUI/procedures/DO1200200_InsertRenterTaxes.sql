-- Stand-in procedure (BCSqlServer): calculates one month of a client's taxes (frmCalculate): for each of its premise taxes
-- valid that month and not read from meters (InputType 0) nor calculated yet, Value = the individual value or the area,
-- Tariff = the individual tariff or the tariff valid on the month's first day (x Factor), SumA = Tariff x Value but at
-- least the monthly minimum. Premise and tax OIDR ('' = all) narrow it.
-- params: @DateFrom, @DateTo, @ClientOIDR, @AreaOIDR, @TaxOIDR, @MinValue, @UserName, @UserOIDR
INSERT INTO [RenterTaxValues] ([RenterAreaTaxID], [RenterClientID], [RenterTaxTariffID], [DateFrom], [DateTo], [Tariff], [Value], [SumA],
  [CreateDate], [CreatedByUser])
SELECT x.[RenterAreaTaxID], x.[RenterClientID], x.[TariffID], date(@DateFrom), date(@DateTo), x.[Tariff], x.[Value],
  max(round(x.[Tariff] * x.[Value], 2), ifnull(@MinValue, 0)), getdate(), @UserName
FROM (SELECT l.[RenterAreaTaxID], l.[RenterClientID], r.[ID] AS [TariffID], ifnull(l.[IndividualTariff], r.[Tariff]) * ifnull(l.[Factor], 1) AS [Tariff],
        ifnull(l.[LineValue], 0) AS [Value]
      FROM [RenterTaxLines] l LEFT JOIN [RenterTaxTariffs] r ON r.[ID] = (SELECT r2.[ID] FROM [RenterTaxTariffs] r2 WHERE r2.[RenterTaxID] = l.[RenterTaxTypeID]
          AND date(r2.[ValidFrom]) <= date(@DateFrom) AND (r2.[ValidTo] IS NULL OR date(r2.[ValidTo]) >= date(@DateFrom)) ORDER BY r2.[ValidFrom] DESC LIMIT 1)
      WHERE l.[ClientOIDR] = @ClientOIDR AND l.[InputType] <> 0 AND l.[CanceledDate] IS NULL
        AND date(l.[TaxValidFrom]) <= date(@DateTo) AND (l.[TaxValidTo] IS NULL OR date(l.[TaxValidTo]) >= date(@DateFrom))
        AND date(l.[ValidFrom]) <= date(@DateTo) AND (l.[ValidTo] IS NULL OR date(l.[ValidTo]) >= date(@DateFrom))
        AND (ifnull(@AreaOIDR, '') = '' OR l.[AreaOIDR] = @AreaOIDR) AND (ifnull(@TaxOIDR, '') = '' OR l.[TaxOIDR] = @TaxOIDR)
        AND NOT EXISTS (SELECT 1 FROM [RenterTaxValues] v WHERE v.[RenterAreaTaxID] = l.[RenterAreaTaxID] AND date(v.[DateFrom]) = date(@DateFrom))) x
WHERE x.[Tariff] IS NOT NULL;
