-- Stand-in procedure (BCSqlServer): ContractView's GetRelatedDocuments; trade documents and payments are not linked to contracts here: no rows.
-- params: @OIDR
SELECT CAST(NULL AS nvarchar(30)) AS [OIDR], CAST(NULL AS nvarchar(30)) AS [RelatedOIDR], CAST(NULL AS nvarchar(30)) AS [OType], CAST(NULL AS nvarchar(200)) AS [Preview], CAST(NULL AS nvarchar(100)) AS [DocGroupName], CAST(NULL AS decimal) AS [DocumentSum], CAST(NULL AS decimal) AS [DocumentDebt] WHERE 0;
