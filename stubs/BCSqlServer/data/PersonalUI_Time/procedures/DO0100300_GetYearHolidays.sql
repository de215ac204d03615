-- Stand-in procedure (BCSqlServer): the calendar entries of a year (holidays, short days, extra rest days, moved days).
-- params: @Year
SELECT h.[ID], 'O0100300' || h.[ID] AS [OIDR], h.[DateD], h.[Name], h.[HolidayIndication], h.[ShortDayIndication],
  h.[ExternalHolidayIndication], h.[DateMoveTo]
FROM [PersonalHolidays] h WHERE substr(h.[DateD], 1, 4) = CAST(@Year AS TEXT) ORDER BY h.[DateD];
