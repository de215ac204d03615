-- Stand-in procedure (BCSqlServer): the twelve month rows (days, hours) of a work-time norm year.
-- params: @OIDR
SELECT r.* FROM [PersonalWorkTimeNormRows] r JOIN [PersonalWorkTimeNorms] n ON n.[GUID] = r.[PersonalWorkTimeNormGUID]
WHERE n.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY r.[MonthNumber];
