-- Stand-in procedure (BCSqlServer): the day rows of a work schedule template (ScheduleTemplateUIO's depended source).
-- params: @OIDR
SELECT w.* FROM [PersonalWorkRegimeRows] w JOIN [PersonalWorkRegimes] r ON r.[GUID] = w.[PersonalWorkRegimeGUID]
WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY w.[DayNumber];
