-- Stand-in procedure (BCSqlServer): a CRM reference item of CRMRejectTypes (O3000203) by its OIDR ('' for a new one).
-- params: @OIDR
SELECT t.*, 'O3000203' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [CRMRejectTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
