-- Stand-in procedure (BCSqlServer): the addressees of an operation's BR lines (BROperUIO.Read, table BRProperties).
-- params: @OIDR
SELECT p.* FROM [BRProperties] p JOIN [BR] br ON br.[GUID] = p.[BRGUID] JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY p.[ID];
