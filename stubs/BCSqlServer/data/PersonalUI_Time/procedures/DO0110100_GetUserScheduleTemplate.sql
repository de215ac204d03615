-- Stand-in procedure (BCSqlServer): a schedule template's day rows as a schedule fills them (day regime code and hours; a row
-- without regime and hours is a day off), with the template's settings.
-- params: @WorkRegimeID
SELECT w.[DayNumber], ifnull(t.[Code], '') AS [RowTypeCode], ifnull(w.[DHours], 0) AS [DayHours], ifnull(w.[NHours], 0) AS [NightHours],
  ifnull(w.[DMinutes], 0) AS [DayMinutes], ifnull(w.[NMinutes], 0) AS [NightMinutes],
  (ifnull(w.[DHours], 0) + ifnull(w.[NHours], 0)) * 60 + ifnull(w.[DMinutes], 0) + ifnull(w.[NMinutes], 0) AS [JobTimeInMinutes],
  w.[PersonalScheduleRowTypeID], CASE WHEN w.[PersonalScheduleRowTypeID] IS NULL AND ifnull(w.[DHours], 0) + ifnull(w.[NHours], 0)
  + ifnull(w.[DMinutes], 0) + ifnull(w.[NMinutes], 0) = 0 THEN 1 ELSE 0 END AS [NoRowTypeIndication],
  ifnull(r.[ByWeekDays], 1) AS [ByWeekDays], ifnull(r.[ShortenWorkTime], 0) AS [NotTruncateWorkTime]
FROM [PersonalWorkRegimes] r JOIN [PersonalWorkRegimeRows] w ON w.[PersonalWorkRegimeGUID] = r.[GUID]
LEFT JOIN [PersonalScheduleRowTypes] t ON t.[ID] = w.[PersonalScheduleRowTypeID]
WHERE r.[ID] = @WorkRegimeID ORDER BY w.[DayNumber];
