-- Stand-in procedure (BCSqlServer): the breaks of a day-regime variant (ScheduleRowTypeUIO's depended source).
-- params: @OIDR
SELECT b.* FROM [PersonalScheduleRowTypeBreaks] b JOIN [PersonalScheduleRowTypes] t ON t.[GUID] = b.[PersonalScheduleRowTypeGUID]
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY b.[BreakBegin_Hours], b.[BreakBegin_Minutes];
