-- Stand-in procedure (BCSqlServer): a work-safety book entry (O0600300) by its OIDR, for BCObjectUIO.Read.
-- params: @OIDR
SELECT b.*, 'O0600300' || b.[ID] AS [OIDR], b.[BookNumber] AS [Preview]
FROM [PersonalSWorkSafetyBooks] b WHERE b.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
