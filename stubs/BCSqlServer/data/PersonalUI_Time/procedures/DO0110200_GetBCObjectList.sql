-- Stand-in procedure (BCSqlServer): the day-regime variants list (O0110200).
-- params: @OIDR
SELECT t.[ID], 'O0110200' || t.[ID] AS [OIDR], t.[Name] AS [Preview], 0 AS [GroupFlag], t.[OType], t.[Code], t.[Name]
FROM [PersonalScheduleRowTypes] t WHERE length(ifnull(@OIDR, '')) <= 8 ORDER BY t.[Name];
