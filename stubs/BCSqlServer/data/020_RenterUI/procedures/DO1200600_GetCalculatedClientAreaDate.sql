-- Stand-in procedure (BCSqlServer): the last calculated month's end of a premise's client link (frmRenterObjectAddressAreaActions).
-- params: @RenterAreaClientID
SELECT max(v.[DateTo]) AS [ValueDateTo] FROM [RenterTaxValues] v JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID]
WHERE t.[RenterAreaClientID] = @RenterAreaClientID;
