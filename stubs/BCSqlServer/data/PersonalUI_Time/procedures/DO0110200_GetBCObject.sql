-- Stand-in procedure (BCSqlServer): a day-regime variant (O0110200, ScheduleRowTypeUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT t.*, 'O0110200' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [PersonalScheduleRowTypes] t
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
