-- Stand-in procedure (BCSqlServer): an employee's education record (O0101100) by its OIDR, or '' for a new one (the card's dialog).
-- params: @OIDR
SELECT f.*, 'O0101100' || f.[ID] AS [OIDR], f.[Institution] AS [Preview] FROM [PersonalEducation] f WHERE f.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
