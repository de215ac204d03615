-- Stand-in procedure (BCSqlServer): the employee's investment insurance periods (O0101600 rows).
-- params: @OIDR
SELECT i.*, 'O0101600' || i.[ID] AS [OIDR] FROM [PersonalInsurance] i WHERE i.[UserID] = CAST(substr(@OIDR, 9) AS INTEGER)
ORDER BY i.[DateFrom];
