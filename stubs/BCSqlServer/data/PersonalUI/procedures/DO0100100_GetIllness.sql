-- Stand-in procedure (BCSqlServer): the employee's illness certificates (O0101500 rows) with the illness type's name.
-- params: @OIDR
SELECT i.*, 'O0101500' || i.[ID] AS [OIDR], t.[Name] FROM [PersonalIllness] i LEFT JOIN [PersonalIllnessTypes] t ON t.[ID] = i.[IllnessTypeID]
WHERE i.[UserID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY i.[DateFrom];
