-- Stand-in procedure (BCSqlServer): a education (reference O0001627, ReferenceUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT r.*, 'O0001627' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [PersonalEducationTypes] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
