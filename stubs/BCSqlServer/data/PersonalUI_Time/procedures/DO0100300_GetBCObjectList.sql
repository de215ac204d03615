-- Stand-in procedure (BCSqlServer): the holiday calendar tree (O0100300): one row per year that has dates. A year's OIDR is
-- that of its first entry, which DO0100300_GetBCObject reads with the year as its Preview (the calendar the desktop opens).
-- params: @OIDR
SELECT CAST(substr(h.[DateD], 1, 4) AS INTEGER) AS [ID], 'O0100300' || min(h.[ID]) AS [OIDR], substr(h.[DateD], 1, 4) AS [Preview],
  0 AS [GroupFlag], 'Year' AS [OType]
FROM [PersonalHolidays] h WHERE length(ifnull(@OIDR, '')) <= 8 GROUP BY substr(h.[DateD], 1, 4) ORDER BY [Preview] DESC;
