-- Stand-in procedure (BCSqlServer): the e-mail of a client's firm (invoice delivery by e-mail).
-- params: @OIDR
SELECT f.[email] AS [Email] FROM [RenterClients] c LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = c.[ClientOIDR]
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
