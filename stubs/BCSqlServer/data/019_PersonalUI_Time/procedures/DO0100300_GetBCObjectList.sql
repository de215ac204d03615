-- Stand-in procedure (BCSqlServer): the holiday calendar tree (O0100300): one row per year that has dates.
-- params: @OIDR
SELECT DISTINCT CAST(substr(h.[DateD], 1, 4) AS INTEGER) AS [ID], 'O0100300' AS [OIDR], substr(h.[DateD], 1, 4) AS [Preview],
  0 AS [GroupFlag], 'Year' AS [OType]
FROM [PersonalHolidays] h WHERE length(ifnull(@OIDR, '')) <= 8 ORDER BY [Preview] DESC;
