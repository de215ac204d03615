-- Stand-in procedure (BCSqlServer): the filters of a report type, in the order of the report procedure's arguments.
-- params: @ReportType
SELECT c.[ID], c.[Name], c.[ParOrder], c.[StandardFlag], c.[StandardFlagExt], c.[FilterCaption], c.[RelatedOID]
FROM [ReportTemplateColumns2] c WHERE c.[ReportType] = @ReportType AND c.[ParOrder] IS NOT NULL ORDER BY c.[ParOrder];
