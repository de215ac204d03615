-- Stand-in procedure (BCSqlServer): a invalidity group (reference O0001625, ReferenceUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT r.*, 'O0001625' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [PersonalInvalidityTypes] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
