-- Stand-in procedure (BCSqlServer): the schedule a department already has for the month (its last day given).
-- params: @Date, @DepartmentID
SELECT [ID], [DateD] FROM [PersonalSchedules] WHERE substr([DateD], 1, 7) = substr(CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END, 1, 7) AND ifnull([DepartmentID], 0) = @DepartmentID;
