-- Stand-in procedure (BCSqlServer): a time code or group (O0100800, PersonalTimeCodeUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT c.*, 'O0100800' || c.[ID] AS [OIDR], ltrim(ifnull(c.[Code], '') || ' ' || c.[Name]) AS [Preview] FROM [PersonalTimeCodes] c
WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
