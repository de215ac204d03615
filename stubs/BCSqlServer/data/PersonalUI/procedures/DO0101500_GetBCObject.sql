-- Stand-in procedure (BCSqlServer): an employee's illness certificate (O0101500) by its OIDR, or '' for a new one (the card's dialog).
-- params: @OIDR
SELECT f.*, 'O0101500' || f.[ID] AS [OIDR], ifnull(f.[Serija], '') || ifnull(f.[Number], '') AS [Preview] FROM [PersonalIllness] f WHERE f.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
