-- Stand-in procedure (BCSqlServer): a CRM project (O3000204) by its OIDR; ContactView reads Code, AutoFillFirmData, ContactSourceID, FirmID.
-- params: @OIDR
SELECT p.*, 'O3000204' || p.[ID] AS [OIDR], p.[Name] AS [Preview] FROM [CRMProjects] p WHERE p.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
