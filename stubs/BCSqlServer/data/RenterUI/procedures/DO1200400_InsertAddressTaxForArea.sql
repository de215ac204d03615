-- Stand-in procedure (BCSqlServer): a building tax taken by one of its premises (frmAddressTaxSetForAreas), paid by the
-- premise's current client.
-- params: @AreaID, @AddressTaxID, @TaxTypeID, @ValidFrom
INSERT INTO [RenterAreaTaxes] ([RenterAddressAreaID], [RenterAreaClientID], [RenterTaxTypeID], [RenterAddressTaxID], [ValidFrom], [CreateDate])
VALUES (@AreaID, (SELECT ac.[ID] FROM [RenterAreaClients] ac WHERE ac.[RenterAddressAreaID] = @AreaID AND ac.[ValidTo] IS NULL
  AND ac.[CanceledDate] IS NULL ORDER BY ac.[ValidFrom] DESC LIMIT 1), @TaxTypeID, @AddressTaxID, date(@ValidFrom), getdate());
