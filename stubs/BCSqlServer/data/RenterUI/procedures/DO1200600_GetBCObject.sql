-- Stand-in procedure (BCSqlServer): a premise (O1200600) by its OIDR ('' or the OID: a new one), with its building's
-- numbers and address.
-- params: @OIDR
SELECT a.*, 'O1200600' || a.[ID] AS [OIDR],
  ifnull(s.[Name] || ' ', '') || ifnull(b.[BuildingNumber], '') || ifnull('-' || a.[Number], '') AS [Preview], b.[BuildingNumber], b.[CorpsNumber],
  ifnull(s.[Name] || ' ', '') || ifnull(b.[BuildingNumber], '') AS [AddressName], 'O1200400' || b.[ID] AS [AddressOIDR]
FROM [RenterObjectAddressAreas] a LEFT JOIN [RenterObjectAddress] b ON b.[ID] = a.[RenterObjectAddressID] LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID]
WHERE a.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
