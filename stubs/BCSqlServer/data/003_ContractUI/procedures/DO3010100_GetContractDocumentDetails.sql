-- Stand-in procedure (BCSqlServer): ContractView's GetContractDocumentDetails; trade documents and payments are not linked to contracts here: no rows.
-- params: @OIDR
SELECT CAST(NULL AS nvarchar(30)) AS [OIDR], CAST(NULL AS nvarchar(30)) AS [OType], CAST(NULL AS nvarchar(200)) AS [Preview], CAST(NULL AS nvarchar(100)) AS [DocGroupName], CAST(NULL AS decimal) AS [DocumentSum], CAST(NULL AS decimal) AS [DocumentDebt], CAST(NULL AS int) AS [LinkID], CAST(NULL AS datetime) AS [Date] WHERE 0;
