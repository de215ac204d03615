-- Stand-in procedure (BCSqlServer): a premise's taxes in force with their group (depended source RenterAreaTaxesGroups; frmTaxGroups
-- lists them): ID and Name are the group's (NULL: the tax is in no group), RenterAreaTaxID and TaxTypeName the tax's.
-- params: @OIDR
SELECT g.[ID], t.[RenterAddressAreaID] AS [RenterObjectAddressAreaID], g.[Name], g.[TemplateOIDR], t.[ID] AS [RenterAreaTaxID],
  tt.[Name] AS [TaxTypeName]
FROM [RenterAreaTaxes] t JOIN [RenterTaxTypes] tt ON tt.[ID] = t.[RenterTaxTypeID] LEFT JOIN [RenterAreaTaxesGroups] g ON g.[ID] = t.[RenterAreaTaxesGroupID]
WHERE t.[RenterAddressAreaID] = CAST(substr(@OIDR, 9) AS INTEGER) AND t.[CanceledDate] IS NULL ORDER BY tt.[Name];
