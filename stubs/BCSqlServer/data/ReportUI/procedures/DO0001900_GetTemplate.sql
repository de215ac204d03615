-- Stand-in procedure (BCSqlServer): the fields of a report type with the type's settings (frmBCReport: columns,
-- report name, CheckUserPermissions, ActionsFOID/ActionsMethod).
-- params: @ReportType
SELECT c.*, t.[ReportName], t.[CheckUserPermissions], t.[ActionsFOID], t.[ActionsMethod]
FROM [ReportTemplateColumns2] c JOIN [ReportTemplates2] t ON t.[ReportType] = c.[ReportType]
WHERE c.[ReportType] = @ReportType ORDER BY c.[Position];
