-- Stand-in procedure (BCSqlServer): a employment contract type (reference O0001635, ReferenceUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT r.*, 'O0001635' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [PersonalContractTypes] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
