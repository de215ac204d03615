-- Stand-in procedure (BCSqlServer): the last calculated month's end of a premise tax (the tax dialogs and actions).
-- params: @RenterAreaTaxID
SELECT max([DateTo]) AS [ValueDateTo] FROM [RenterTaxValues] WHERE [RenterAreaTaxID] = @RenterAreaTaxID;
