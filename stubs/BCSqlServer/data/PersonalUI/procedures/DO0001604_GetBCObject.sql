-- Stand-in procedure (BCSqlServer): a department (reference O0001604, ReferenceUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT r.*, 'O0001604' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [PersonalDepartments] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
