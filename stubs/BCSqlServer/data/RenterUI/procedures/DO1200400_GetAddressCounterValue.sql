-- Stand-in procedure (BCSqlServer): a building meter's reading before a month (the last earlier reading; 0 at first).
-- params: @Date, @RenterAddressTaxID
SELECT ifnull((SELECT [CounterValue] FROM [RenterAddressTaxValues] WHERE [RenterAddressTaxID] = @RenterAddressTaxID AND date([ValidFrom]) < date(@Date)
  AND [CounterValue] IS NOT NULL ORDER BY [ValidFrom] DESC LIMIT 1), 0) AS [CounterValue];
