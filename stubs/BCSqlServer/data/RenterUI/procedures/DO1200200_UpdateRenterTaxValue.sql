-- Stand-in procedure (BCSqlServer): edits a calculated value (frmTaxValue): quantity, tariff, their sum, the edit time.
-- params: @ID, @Value, @Tariff, @CreateDate
UPDATE [RenterTaxValues] SET [Value] = @Value, [Tariff] = @Tariff, [SumA] = round(@Value * @Tariff, 2), [CreateDate] = @CreateDate WHERE [ID] = @ID;
