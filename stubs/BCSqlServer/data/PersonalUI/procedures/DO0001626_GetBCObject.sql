-- Stand-in procedure (BCSqlServer): a illness type (reference O0001626, ReferenceUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT r.*, 'O0001626' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [PersonalIllnessTypes] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
