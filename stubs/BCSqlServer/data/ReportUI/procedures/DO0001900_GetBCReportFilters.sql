-- Stand-in procedure (BCSqlServer): the stored filter values of a report (depended source ReportFilters2).
-- params: @OIDR
SELECT f.* FROM [ReportFilters2] f JOIN [Reports2] r ON r.[GUID] = f.[ReportGUID]
WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
