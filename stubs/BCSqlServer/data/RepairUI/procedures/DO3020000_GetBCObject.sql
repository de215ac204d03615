-- Stand-in procedure (BCSqlServer): a repair product (O3020000) by its OIDR, for BCObjectUIO.Read ('' or the OID: a new one).
-- params: @OIDR
SELECT p.*, 'O3020000' || p.[ID] AS [OIDR], p.[Name] AS [Preview]
FROM [RepairProducts] p WHERE p.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
