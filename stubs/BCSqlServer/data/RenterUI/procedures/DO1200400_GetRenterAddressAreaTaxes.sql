-- Stand-in procedure (BCSqlServer): which premises take a building's taxes. With the building only: every building tax
-- (ID, TaxId, Name) with the premises that take it (Number, ClientArea, TaxAreaValidTo); with a building tax too
-- (frmAddressTaxSetForAreas): every premise of the building (RenterAddressID = the premise) with its link to that tax
-- (ID, ValidFrom, ValidTo; none: NULL).
-- params: @OIDR, @AddressTaxID
SELECT x.[ID], x.[RenterTaxTypeID] AS [TaxId], 'O1200400' || x.[RenterAddressID] || '#' || x.[ID] AS [OIDR], tt.[Name], t.[ValidTo] AS [TaxAreaValidTo],
  a.[ClientArea], a.[Number], 'O1200600' || a.[ID] AS [AreaOIDR], t.[ValidFrom], t.[ValidTo], a.[ID] AS [RenterAddressID]
FROM [RenterAddressTaxes] x JOIN [RenterTaxTypes] tt ON tt.[ID] = x.[RenterTaxTypeID] LEFT JOIN [RenterAreaTaxes] t ON t.[RenterAddressTaxID] = x.[ID]
  LEFT JOIN [RenterObjectAddressAreas] a ON a.[ID] = t.[RenterAddressAreaID]
WHERE @AddressTaxID IS NULL AND x.[RenterAddressID] = CAST(substr(@OIDR, 9) AS INTEGER)
UNION ALL
SELECT t.[ID], @AddressTaxID, 'O1200600' || a.[ID], NULL, t.[ValidTo], a.[ClientArea], a.[Number], 'O1200600' || a.[ID], t.[ValidFrom], t.[ValidTo], a.[ID]
FROM [RenterObjectAddressAreas] a LEFT JOIN [RenterAreaTaxes] t ON t.[RenterAddressAreaID] = a.[ID] AND t.[RenterAddressTaxID] = @AddressTaxID
WHERE @AddressTaxID IS NOT NULL AND a.[RenterObjectAddressID] = CAST(substr(@OIDR, 9) AS INTEGER)
ORDER BY 2, 7;
