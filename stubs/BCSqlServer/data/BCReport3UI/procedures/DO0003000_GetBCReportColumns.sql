-- Stand-in procedure (BCSqlServer): the columns of a report (depended source ReportColumns3 of BCReport3UIO.Read).
-- params: @OIDR
SELECT c.* FROM [ReportColumns3] c JOIN [Reports3] r ON r.[GUID] = c.[ReportGUID]
WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY c.[Position];
