-- Stand-in procedure (BCSqlServer): what a building tax's common value is divided by: the building's premises area
-- (ClientArea), the area of the premises that take that tax (MarkedClientArea), their number (AreasCount).
-- params: @OIDR, @TaxId, @Date
SELECT (SELECT sum(a.[ClientArea]) FROM [RenterObjectAddressAreas] a WHERE a.[RenterObjectAddressID] = CAST(substr(@OIDR, 9) AS INTEGER)) AS [ClientArea],
  ifnull((SELECT sum(a.[ClientArea]) FROM [RenterObjectAddressAreas] a WHERE a.[RenterObjectAddressID] = CAST(substr(@OIDR, 9) AS INTEGER)
    AND EXISTS (SELECT 1 FROM [RenterAreaTaxes] t WHERE t.[RenterAddressAreaID] = a.[ID] AND t.[RenterTaxTypeID] = @TaxId)), 0) AS [MarkedClientArea],
  (SELECT count(*) FROM [RenterObjectAddressAreas] a WHERE a.[RenterObjectAddressID] = CAST(substr(@OIDR, 9) AS INTEGER)
    AND EXISTS (SELECT 1 FROM [RenterAreaTaxes] t WHERE t.[RenterAddressAreaID] = a.[ID] AND t.[RenterTaxTypeID] = @TaxId)) AS [AreasCount];
