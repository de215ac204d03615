-- Stand-in procedure (BCSqlServer): the month of a building tax's last common value (no row when there is none).
-- params: @RenterAddressTaxID
SELECT max(date([ValidFrom])) AS [ValidFrom] FROM [RenterAddressTaxValues] WHERE [RenterAddressTaxID] = @RenterAddressTaxID HAVING count(*) > 0;
