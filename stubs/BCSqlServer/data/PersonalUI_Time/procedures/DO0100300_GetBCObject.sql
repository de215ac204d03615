-- Stand-in procedure (BCSqlServer): one calendar entry (O0100300, PersonalHolidaysUIO) by its OIDR, its year as Preview (a year
-- in the tree carries its first entry's OIDR); 'O0100300' (a new year or entry) reads an empty one.
-- params: @OIDR
SELECT h.*, 'O0100300' || h.[ID] AS [OIDR], substr(h.[DateD], 1, 4) AS [Preview] FROM [PersonalHolidays] h
WHERE h.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
