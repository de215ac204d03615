-- Stand-in procedure (BCSqlServer): deletes a report (O0003000) with its columns, filters and filter values.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [ReportFilterValues3] WHERE [ReportFilterGUID] IN (SELECT f.[GUID] FROM [ReportFilters3] f JOIN [Reports3] r
  ON r.[GUID] = f.[ReportGUID] WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [ReportFilters3] WHERE [ReportGUID] IN (SELECT [GUID] FROM [Reports3] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [ReportColumns3] WHERE [ReportGUID] IN (SELECT [GUID] FROM [Reports3] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [Reports3] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
