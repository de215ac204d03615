-- Stand-in procedure (BCSqlServer): the trade documents and repairs linked to a contact (ContactView): none linked here.
-- params: @OIDR
SELECT CAST(NULL AS nvarchar(30)) AS [OIDR], CAST(NULL AS nvarchar(200)) AS [Preview], CAST(NULL AS int) AS [SortOrder], CAST(NULL AS decimal) AS [DocDebt],
  CAST(NULL AS decimal) AS [DocSum], CAST(NULL AS int) AS [Completed], CAST(NULL AS datetime) AS [Date], CAST(NULL AS datetime) AS [PayDate],
  CAST(NULL AS nvarchar(30)) AS [OType], CAST(NULL AS nvarchar(200)) AS [Description], CAST(NULL AS int) AS [ID], CAST(NULL AS nvarchar(100)) AS [Name] WHERE 0;
