-- Stand-in procedure (BCSqlServer): a premise's clients (depended source RenterAreaClients, saved back to it). The tax
-- dialogs' client pick sends the premise, a mode, a date and a link's ID (only that link). ClientOIDR is the renter
-- client (frmAddClient reads the client card through it); ClientPersCode the client firm's code.
-- params: @OIDR, @Mode, @Date, @ID
SELECT ac.*, 'O1200100' || c.[ID] AS [OIDR], c.[ID] AS [ClientId], ifnull(f.[Name], c.[Name]) AS [Preview], 'O1200100' || c.[ID] AS [ClientOIDR],
  ifnull(f.[Name], c.[Name]) AS [ClientName], pf.[Name] AS [PayerName], c.[ClientInternalCode], f.[Code] AS [ClientPersCode],
  'O1200600' || ac.[RenterAddressAreaID] AS [AreaOIDR], r.[Name] AS [Region], 0 AS [GroupFlag]
FROM [RenterAreaClients] ac JOIN [RenterClients] c ON c.[ID] = ac.[RenterClientID] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR]
  LEFT JOIN [Firms] pf ON 'O0000100' || pf.[ID] = ifnull(c.[PayerOIDR], c.[ClientOIDR]) LEFT JOIN [Regions] r ON r.[ID] = ac.[RegionID]
WHERE ac.[RenterAddressAreaID] = CAST(substr(@OIDR, 9) AS INTEGER)
  AND (@ID IS NULL OR ac.[ID] = @ID)
ORDER BY ac.[ValidFrom];
