-- Stand-in procedure (BCSqlServer): marks a day as a short pre-holiday working day.
-- params: @Date
INSERT INTO [PersonalHolidays] ([DateD], [Name], [ShortDayIndication]) VALUES ((CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END) || ' 00:00:00', '', 1);
