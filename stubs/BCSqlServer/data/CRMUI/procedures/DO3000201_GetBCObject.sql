-- Stand-in procedure (BCSqlServer): a CRM reference item of CRMContactSources (O3000201) by its OIDR ('' for a new one).
-- params: @OIDR
SELECT t.*, 'O3000201' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [CRMContactSources] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
