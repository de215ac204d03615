-- Stand-in procedure (BCSqlServer): a contact (task) type (O3000300) by its OIDR ('' for a new one).
-- params: @OIDR
SELECT t.*, 'O3000300' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [CRMContactTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
