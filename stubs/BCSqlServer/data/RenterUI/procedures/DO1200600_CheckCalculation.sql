-- Stand-in procedure (BCSqlServer): calculated values of a premise's client link (frmAddClient locks the area billing).
-- params: @RenterAreaClientID
SELECT v.[ID] FROM [RenterTaxValues] v JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID] WHERE t.[RenterAreaClientID] = @RenterAreaClientID;
