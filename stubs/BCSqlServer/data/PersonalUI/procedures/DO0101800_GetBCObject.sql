-- Stand-in procedure (BCSqlServer): an employee's social funds record (O0101800) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT s.*, 'O0101800' || s.[ID] AS [OIDR], 'Socialinės lėšos' AS [Preview] FROM [SocialFundUsers] s
WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
