-- Stand-in procedure (BCSqlServer): an employee's invalidity period (O0101400) by its OIDR, or '' for a new one (the card's dialog).
-- params: @OIDR
SELECT f.*, 'O0101400' || f.[ID] AS [OIDR], f.[DateFrom] AS [Preview] FROM [PersonalInvalidity] f WHERE f.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
