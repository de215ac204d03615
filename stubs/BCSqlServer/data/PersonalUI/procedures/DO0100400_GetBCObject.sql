-- Stand-in procedure (BCSqlServer): a work schedule template (O0100400, ScheduleTemplateUIO) by its OIDR, or '' for a new
-- one (the contract dialog reads the contract's schedule through it).
-- params: @OIDR
SELECT r.*, 'O0100400' || r.[ID] AS [OIDR], r.[Name] AS [Preview] FROM [PersonalWorkRegimes] r
WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
