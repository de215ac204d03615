-- Stand-in procedure (BCSqlServer): the report types a catalogue offers for a new report (BCGroupSelect; Preview shown).
-- params: @FOID, @UserName
SELECT t.[ID], t.[ReportName] AS [Preview], t.[FOID], t.[ReportType], t.[ReportName]
FROM [ReportTemplates2] t WHERE t.[FOID] = @FOID ORDER BY t.[ReportName];
