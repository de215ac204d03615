-- Stand-in procedure (BCSqlServer): an employee's not-main workplace period (O0101700) by its OIDR, or '' for a new one (the card's dialog).
-- params: @OIDR
SELECT f.*, 'O0101700' || f.[ID] AS [OIDR], f.[DateFrom] AS [Preview] FROM [PersonalNotMainWorkPlace] f WHERE f.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
