-- Stand-in procedure (BCSqlServer): deletes a report (O0001900) with its columns and filters.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [ReportColumns2] WHERE [ReportGUID] IN (SELECT [GUID] FROM [Reports2] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [ReportFilters2] WHERE [ReportGUID] IN (SELECT [GUID] FROM [Reports2] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [Reports2] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
