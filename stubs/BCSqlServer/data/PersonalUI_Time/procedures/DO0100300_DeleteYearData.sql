-- Stand-in procedure (BCSqlServer): deletes every calendar entry of a year.
-- params: @Year
DELETE FROM [PersonalHolidays] WHERE substr([DateD], 1, 4) = CAST(@Year AS TEXT);
