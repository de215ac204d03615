-- Stand-in procedure (BCSqlServer): whether the year's holidays have been created already.
-- params: @Year
SELECT EXISTS (SELECT 1 FROM [PersonalHolidays] WHERE [HolidayIndication] = 1 AND substr([DateD], 1, 4) = CAST(@Year AS TEXT)) AS [IsExist];
