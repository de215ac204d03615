-- Stand-in procedure (BCSqlServer): the last calculated month's end of a premise's client link (the latest of its taxes'; a date
-- column, as frmRenterClientActions and frmRenterObjectAddressAreaActions read it: they close the link at it, else at the card's
-- new "valid to"); no row when none was calculated.
-- params: @RenterAreaClientID
SELECT v.[DateTo] AS [ValueDateTo] FROM [RenterTaxValues] v JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID]
WHERE t.[RenterAreaClientID] = @RenterAreaClientID ORDER BY date(v.[DateTo]) DESC LIMIT 1;
