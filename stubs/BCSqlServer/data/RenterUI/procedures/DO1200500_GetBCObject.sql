-- Stand-in procedure (BCSqlServer): a street or street group (O1200500) by its OIDR ('' or the OID: a new one).
-- params: @OIDR
SELECT s.*, 'O1200500' || s.[ID] AS [OIDR], s.[Name] AS [Preview], r.[Name] AS [RegionName]
FROM [RenterStreets] s LEFT JOIN [Regions] r ON r.[ID] = s.[RegionID] WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
