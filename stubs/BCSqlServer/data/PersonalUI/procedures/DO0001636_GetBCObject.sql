-- Stand-in procedure (BCSqlServer): a work duration (reference O0001636, ReferenceUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT r.*, 'O0001636' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [PersonalWorkDurations] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
