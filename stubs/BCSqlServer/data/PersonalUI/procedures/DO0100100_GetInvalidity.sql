-- Stand-in procedure (BCSqlServer): the employee's invalidity periods (O0101400 rows); Name is the invalidity group's name.
-- params: @OIDR
SELECT i.*, 'O0101400' || i.[ID] AS [OIDR], t.[Name] FROM [PersonalInvalidity] i LEFT JOIN [PersonalInvalidityTypes] t ON t.[ID] = i.[InvalidityTypeID]
WHERE i.[UserID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY i.[DateFrom];
