-- Stand-in procedure (BCSqlServer): the month of a premise tax's last meter reading (no row when there is none).
-- params: @RenterAreaTaxID
SELECT max(date([DateFrom])) AS [DateFrom] FROM [RenterTaxValues] WHERE [RenterAreaTaxID] = @RenterAreaTaxID HAVING count(*) > 0;
