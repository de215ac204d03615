-- Stand-in procedure (BCSqlServer): the columns of a report (depended source ReportColumns2 of BCReportUIO.Read).
-- params: @OIDR
SELECT c.* FROM [ReportColumns2] c JOIN [Reports2] r ON r.[GUID] = c.[ReportGUID]
WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY c.[Position];
