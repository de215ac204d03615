-- Stand-in procedure (BCSqlServer): one task type state (O3000500) by its OIDR.
-- params: @OIDR
SELECT s.*, 'O3000500' || s.[ID] AS [OIDR], s.[Name] AS [Preview] FROM [CRMContactStatusTypes] s WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
