-- Stand-in procedure (BCSqlServer): the chosen values of a report's filters (depended source ReportFilterValues3).
-- params: @OIDR
SELECT v.* FROM [ReportFilterValues3] v JOIN [ReportFilters3] f ON f.[GUID] = v.[ReportFilterGUID]
  JOIN [Reports3] r ON r.[GUID] = f.[ReportGUID]
WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
