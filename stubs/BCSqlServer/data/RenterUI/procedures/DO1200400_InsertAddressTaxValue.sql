-- Stand-in procedure (BCSqlServer): a building tax's common value of a month and each premise's share (Value); replaces
-- the month's value.
-- params: @RenterAddressTaxID, @ValidFrom, @CommonValue, @Value, @CounterValue
DELETE FROM [RenterAddressTaxValues] WHERE [RenterAddressTaxID] = @RenterAddressTaxID AND date([ValidFrom]) = date(@ValidFrom);
INSERT INTO [RenterAddressTaxValues] ([RenterAddressTaxID], [ValidFrom], [CommonValue], [Value], [CounterValue])
VALUES (@RenterAddressTaxID, date(@ValidFrom), @CommonValue, @Value, @CounterValue);
