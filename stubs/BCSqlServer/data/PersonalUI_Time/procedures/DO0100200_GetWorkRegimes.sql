-- Stand-in procedure (BCSqlServer): every schedule template's day rows (ID is the template's), with the template's settings and
-- each day regime's end hour and break time counted as work.
-- params:
SELECT r.[ID], w.[DayNumber], ifnull(w.[DHours], 0) AS [DHours], ifnull(w.[DMinutes], 0) AS [DMinutes], ifnull(w.[NHours], 0) AS [NHours],
  ifnull(w.[NMinutes], 0) AS [NMinutes], ifnull(r.[ByWeekDays], 1) AS [ByWeekDays], ifnull(r.[ShortenWorkTime], 0) AS [ShortenWorkTime],
  t.[WorkEnd_Hours], ifnull(t.[RestTime_Hours], 0) AS [RestTime_Hours], ifnull(t.[RestTime_Minutes], 0) AS [RestTime_Minutes],
  r.[WorkRegimeNumber]
FROM [PersonalWorkRegimes] r JOIN [PersonalWorkRegimeRows] w ON w.[PersonalWorkRegimeGUID] = r.[GUID]
LEFT JOIN [PersonalScheduleRowTypes] t ON t.[ID] = w.[PersonalScheduleRowTypeID]
WHERE r.[GroupFlag] = 0 ORDER BY r.[ID], w.[DayNumber];
