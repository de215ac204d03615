-- Stand-in procedure (BCSqlServer): a CRM object (O3000206, a task's object, table CRMObjects) by its OIDR ('' for a new one).
-- params: @OIDR
SELECT t.*, 'O3000206' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [CRMObjects] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
