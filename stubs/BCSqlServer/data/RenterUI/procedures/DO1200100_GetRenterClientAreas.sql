-- Stand-in procedure (BCSqlServer): a client's premises (the client card's assets; depended source RenterAreaClients,
-- saved back to that table). AreaAddress is "street building-number"; ClientOIDR the renter client (frmAddClient reads
-- the client card through it).
-- params: @OIDR
SELECT ac.*, 'O1200600' || a.[ID] AS [AreaOIDR], s.[Name] || ' ' || b.[BuildingNumber] || '-' || a.[Number] AS [AreaAddress],
  a.[Number], a.[CommonArea], a.[Description], 'O1200100' || c.[ID] AS [ClientOIDR], f.[Name] AS [ClientName], f.[Name] AS [PayerName], c.[ClientInternalCode]
FROM [RenterAreaClients] ac JOIN [RenterObjectAddressAreas] a ON a.[ID] = ac.[RenterAddressAreaID]
  JOIN [RenterObjectAddress] b ON b.[ID] = a.[RenterObjectAddressID] LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID]
  JOIN [RenterClients] c ON c.[ID] = ac.[RenterClientID] LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR]
WHERE ac.[RenterClientID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY ac.[ValidFrom];
