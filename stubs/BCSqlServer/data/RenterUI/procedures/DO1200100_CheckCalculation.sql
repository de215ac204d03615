-- Stand-in procedure (BCSqlServer): calculated values of a client's premise link (frmAddClient locks the area billing
-- once there are any).
-- params: @RenterAreaClientID
SELECT v.[ID] FROM [RenterTaxValues] v JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID] WHERE t.[RenterAreaClientID] = @RenterAreaClientID;
