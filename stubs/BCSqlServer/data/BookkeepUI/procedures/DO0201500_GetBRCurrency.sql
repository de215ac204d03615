-- Stand-in procedure (BCSqlServer): the currencies of an operation's BR lines (BROperUIO.Read, table BRCurrency).
-- params: @OIDR
SELECT c.* FROM [BRCurrency] c JOIN [BR] br ON br.[GUID] = c.[BRGUID] JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY c.[ID];
