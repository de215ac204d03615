-- Stand-in procedure (BCSqlServer): a building (address, O1200400) by its OIDR ('' or the OID: a new one); RegionName is
-- its street's region.
-- params: @OIDR
SELECT b.*, 'O1200400' || b.[ID] AS [OIDR], ifnull(s.[Name] || ' ', '') || ifnull(b.[BuildingNumber], '') AS [Preview], r.[Name] AS [RegionName],
  s.[Name] AS [StreetName]
FROM [RenterObjectAddress] b LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID] LEFT JOIN [Regions] r ON r.[ID] = s.[RegionID]
WHERE b.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
