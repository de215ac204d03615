-- Stand-in procedure (BCSqlServer): a standard task state (O3000205, table CRMStandardStatusTypes) by its OIDR; a task type's state
-- picks one (ContactTaskTypeStateAddView).
-- params: @OIDR
SELECT t.*, 'O3000205' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [CRMStandardStatusTypes] t WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
