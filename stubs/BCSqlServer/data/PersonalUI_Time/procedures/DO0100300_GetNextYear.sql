-- Stand-in procedure (BCSqlServer): the year after the last one in the calendar, or this year when the calendar is empty.
-- params:
SELECT ifnull(max(CAST(substr([DateD], 1, 4) AS INTEGER)) + 1, CAST(strftime('%Y', 'now') AS INTEGER)) AS [NextYear] FROM [PersonalHolidays];
