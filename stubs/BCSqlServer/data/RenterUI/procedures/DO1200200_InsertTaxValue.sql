-- Stand-in procedure (BCSqlServer): a meter reading of one month (frmCounterInput): replaces the month's value of the
-- premise tax; CounterValue is the meter's reading at the month's end, Value the quantity used.
-- params: @DateFrom, @DateTo, @RenterAreaTaxID, @Tariff, @Value, @RenterClientID, @CounterValue, @UserName, @UserOIDR
DELETE FROM [RenterTaxValues] WHERE [RenterAreaTaxID] = @RenterAreaTaxID AND date([DateFrom]) = date(@DateFrom) AND [DocumentGUID] IS NULL;
INSERT INTO [RenterTaxValues] ([RenterAreaTaxID], [RenterClientID], [DateFrom], [DateTo], [Tariff], [Value], [SumA], [CounterFrom], [CounterValue],
  [CreateDate], [CreatedByUser])
VALUES (@RenterAreaTaxID, @RenterClientID, date(@DateFrom), date(@DateTo), @Tariff, @Value, round(@Tariff * @Value, 2), @CounterValue - @Value,
  @CounterValue, getdate(), @UserName);
