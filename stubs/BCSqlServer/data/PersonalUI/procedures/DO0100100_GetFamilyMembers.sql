-- Stand-in procedure (BCSqlServer): the employee's family members (O0101000 rows).
-- params: @OIDR
SELECT f.*, 'O0101000' || f.[ID] AS [OIDR] FROM [PersonalFamily] f WHERE f.[UserID] = CAST(substr(@OIDR, 9) AS INTEGER)
ORDER BY f.[ID];
