-- Stand-in procedure (BCSqlServer): the meter's reading before a month's end (the last earlier reading; 0 at first).
-- params: @DateTo, @RenterAreaTaxID
SELECT ifnull((SELECT [CounterValue] FROM [RenterTaxValues] WHERE [RenterAreaTaxID] = @RenterAreaTaxID AND date([DateTo]) < date(@DateTo)
  AND [CounterValue] IS NOT NULL ORDER BY [DateTo] DESC LIMIT 1), 0) AS [CounterValue];
