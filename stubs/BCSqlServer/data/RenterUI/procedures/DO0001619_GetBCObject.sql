-- Stand-in procedure (BCSqlServer): a region (reference O0001619) by its OIDR ('' or the OID: a new one); RenterUI's
-- streets and client addresses pick it.
-- params: @OIDR
SELECT r.*, 'O0001619' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [Regions] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
