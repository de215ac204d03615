-- Stand-in procedure (BCSqlServer): the fields (columns and parameters) of a report type.
-- params: @ReportType
SELECT c.* FROM [ReportTemplateColumns3] c WHERE c.[ReportType] = @ReportType ORDER BY c.[Position];
