-- Stand-in procedure (BCSqlServer): a premise destination (O1200700) by its OIDR ('' or the OID: a new one).
-- params: @OIDR
SELECT d.*, 'O1200700' || d.[ID] AS [OIDR], d.[Name] AS [Preview] FROM [RenterDestinations] d WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
