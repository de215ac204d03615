-- Stand-in procedure (BCSqlServer): the BR lines of an operation (BROperUIO.Read, table BR).
-- params: @OIDR
SELECT br.* FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY br.[ID];
