-- Stand-in procedure (BCSqlServer): a salary code (O0400400) by its OIDR, for BCObjectUIO.Read.
-- params: @OIDR
SELECT c.*, 'O0400400' || c.[ID] AS [OIDR], c.[Code] || ' ' || c.[Name] AS [Preview]
FROM [SalaryCodes] c WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
