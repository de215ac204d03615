-- Stand-in procedure (BCSqlServer): an employee's family member (O0101000) by its OIDR, or '' for a new one (the card's dialog).
-- params: @OIDR
SELECT f.*, 'O0101000' || f.[ID] AS [OIDR], f.[Name] || ' ' || f.[LastName] AS [Preview] FROM [PersonalFamily] f WHERE f.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
