-- Stand-in procedure (BCSqlServer): the employee's education (O0101100 rows).
-- params: @OIDR
SELECT e.*, 'O0101100' || e.[ID] AS [OIDR] FROM [PersonalEducation] e WHERE e.[UserID] = CAST(substr(@OIDR, 9) AS INTEGER)
ORDER BY e.[DateFrom];
