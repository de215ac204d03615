-- Stand-in procedure (BCSqlServer): the filters (parameters) of a report (depended source ReportFilters3).
-- params: @OIDR
SELECT f.* FROM [ReportFilters3] f JOIN [Reports3] r ON r.[GUID] = f.[ReportGUID]
WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY f.[ParOrder];
