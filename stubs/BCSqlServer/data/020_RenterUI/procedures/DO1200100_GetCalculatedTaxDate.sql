-- Stand-in procedure (BCSqlServer): the last calculated month's end of a premise tax (frmRenterClientActions).
-- params: @RenterAreaTaxID
SELECT max(v.[DateTo]) AS [ValueDateTo] FROM [RenterTaxValues] v WHERE v.[RenterAreaTaxID] = @RenterAreaTaxID;
