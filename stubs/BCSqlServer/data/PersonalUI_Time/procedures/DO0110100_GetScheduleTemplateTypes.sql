-- Stand-in procedure (BCSqlServer): the day regimes a schedule uses (IDs as ',3,7,'), one row per break, lunch break first.
-- params: @IDs
SELECT t.[ID], t.[Name], t.[Code], t.[WorkBegin_Hours], t.[WorkBegin_Minutes], t.[WorkEnd_Hours], t.[WorkEnd_Minutes],
  t.[JobTime_DayHours], t.[JobTime_DayMinutes], t.[JobTime_NightHours], t.[JobTime_NightMinutes], t.[BreakTime_Hours],
  t.[BreakTime_Minutes], t.[RestTime_Hours], t.[RestTime_Minutes], b.[BreakBegin_Hours], b.[BreakBegin_Minutes], b.[BreakEnd_Hours],
  b.[BreakEnd_Minutes], b.[WorkTimeIndication]
FROM [PersonalScheduleRowTypes] t LEFT JOIN [PersonalScheduleRowTypeBreaks] b ON b.[PersonalScheduleRowTypeGUID] = t.[GUID]
WHERE @IDs LIKE '%,' || t.[ID] || ',%' ORDER BY t.[ID], b.[WorkTimeIndication], b.[BreakBegin_Hours], b.[BreakBegin_Minutes];
