-- Stand-in procedure (BCSqlServer): an employee's investment insurance period (O0101600) by its OIDR, or '' for a new one (the card's dialog).
-- params: @OIDR
SELECT f.*, 'O0101600' || f.[ID] AS [OIDR], f.[DateFrom] AS [Preview] FROM [PersonalInsurance] f WHERE f.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
