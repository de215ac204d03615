-- Stand-in procedure (BCSqlServer): a building's taxes with their monthly common values (one row per value; a tax with
-- none: one row without a value), rows of one tax next to each other.
-- params: @OIDR
SELECT w.[ID], x.[ID] AS [RenterAddressTaxID], x.[RenterTaxTypeID] AS [TaxId], tt.[Name], tt.[InputType], x.[DistributionType], w.[ValidFrom],
  w.[CommonValue], w.[Value]
FROM [RenterAddressTaxes] x JOIN [RenterTaxTypes] tt ON tt.[ID] = x.[RenterTaxTypeID] LEFT JOIN [RenterAddressTaxValues] w ON w.[RenterAddressTaxID] = x.[ID]
WHERE x.[RenterAddressID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY x.[RenterTaxTypeID], w.[ValidFrom];
