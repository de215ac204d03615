-- Stand-in procedure (BCSqlServer): a discount (O1200300) by its OIDR ('' or the OID: a new one).
-- params: @OIDR
SELECT d.*, 'O1200300' || d.[ID] AS [OIDR], d.[Name] AS [Preview] FROM [RenterDiscounts] d WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
