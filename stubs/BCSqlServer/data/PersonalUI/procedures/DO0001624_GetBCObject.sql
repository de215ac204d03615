-- Stand-in procedure (BCSqlServer): a nationality (reference O0001624, ReferenceUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT r.*, 'O0001624' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [PersonalNationalities] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
