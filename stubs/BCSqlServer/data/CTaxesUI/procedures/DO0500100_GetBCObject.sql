-- Stand-in procedure (BCSqlServer): a payer or payer group (O0500100) by its OIDR, for BCObjectUIO.Read (FilterView reads
-- the chosen group's OwnCode).
-- params: @OIDR
SELECT p.*, 'O0500100' || p.[ID] AS [OIDR], p.[Name] AS [Preview]
FROM [TaxPayers] p WHERE p.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
