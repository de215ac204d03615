-- Stand-in procedure (BCSqlServer): a vehicle (O4000400) by its OIDR, for BCObjectUIO.Read.
-- params: @OIDR
SELECT c.*, 'O4000400' || c.[ID] AS [OIDR], c.[Name] AS [Preview]
FROM [TransportCars] c WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
