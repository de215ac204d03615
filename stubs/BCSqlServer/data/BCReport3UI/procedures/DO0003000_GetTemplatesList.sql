-- Stand-in procedure (BCSqlServer): the report types a catalogue offers for a new report (BCGroupSelect; Preview shown).
-- params: @FOID, @UserName, @CultureName
SELECT t.[ID], t.[ReportName] AS [Preview], t.[FOID], t.[ReportType], t.[ReportName], t.[CheckUserPermissions],
  t.[ActionsFOID], t.[ActionsMethod]
FROM [ReportTemplates3] t WHERE t.[FOID] = @FOID ORDER BY t.[ReportName];
