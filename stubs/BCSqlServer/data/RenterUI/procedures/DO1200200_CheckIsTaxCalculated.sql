-- Stand-in procedure (BCSqlServer): how many calculated values a tax type has (its input type is then locked).
-- params: @OIDR
SELECT count(*) AS [Calculated] FROM [RenterTaxValues] v JOIN [RenterAreaTaxes] t ON t.[ID] = v.[RenterAreaTaxID]
WHERE t.[RenterTaxTypeID] = CAST(substr(@OIDR, 9) AS INTEGER);
