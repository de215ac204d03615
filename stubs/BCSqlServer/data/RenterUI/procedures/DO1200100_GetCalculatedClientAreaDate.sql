-- Stand-in procedure (BCSqlServer): the last calculated month's end of a client's premise link, as
-- DO1200600_GetCalculatedClientAreaDate (the actions dialogs call that one; a date column); no row when none was calculated.
-- params: @RenterAreaClientID
SELECT v.[DateTo] AS [ValueDateTo] FROM [RenterTaxValues] v JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID]
WHERE t.[RenterAreaClientID] = @RenterAreaClientID ORDER BY date(v.[DateTo]) DESC LIMIT 1;
