-- Stand-in procedure (BCSqlServer): a country (reference O0001618; the employee card's citizenship) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT r.*, 'O0001618' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [Countries] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
