-- Stand-in procedure (BCSqlServer): the addressees the template lines of an operation's BR lines require
-- (BROperUIO.Read, read-only table RequiredAddr: BRTemplateAccGUID, FOID, Sign, AccID).
-- params: @OIDR
SELECT ta.[GUID] AS [BRTemplateAccGUID], a.[FOID], a.[Sign], ta.[ID] AS [AccID]
FROM [BR] br JOIN [BROper] o ON o.[GUID] = br.[BROperGUID] JOIN [BRTemplateAcc] ta ON ta.[ID] = br.[BRTemplateAccID]
  JOIN [BRTemplateAddr] a ON a.[BRTemplateAccGUID] = ta.[GUID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
