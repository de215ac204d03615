-- Stand-in procedure (BCSqlServer): the last calculated month's end of a premise tax (the tax dialogs and actions; a date column,
-- as the actions dialogs read it); no row when none was calculated.
-- params: @RenterAreaTaxID
SELECT v.[DateTo] AS [ValueDateTo] FROM [RenterTaxValues] v WHERE v.[RenterAreaTaxID] = @RenterAreaTaxID ORDER BY date(v.[DateTo]) DESC LIMIT 1;
