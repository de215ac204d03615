-- Stand-in procedure (BCSqlServer): the day rows of a work schedule template (ScheduleTemplateUIO's depended source), with the
-- name and hours of each row's day regime. Replaces PersonalUI's (which gave the rows alone).
-- params: @OIDR
SELECT w.*, t.[Name] AS [DayTypeName], t.[JobTime_DayHours], t.[JobTime_DayMinutes], t.[JobTime_NightHours], t.[JobTime_NightMinutes]
FROM [PersonalWorkRegimeRows] w JOIN [PersonalWorkRegimes] r ON r.[GUID] = w.[PersonalWorkRegimeGUID]
LEFT JOIN [PersonalScheduleRowTypes] t ON t.[ID] = w.[PersonalScheduleRowTypeID]
WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY w.[DayNumber];
