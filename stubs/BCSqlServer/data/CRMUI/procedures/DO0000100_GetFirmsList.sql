-- Stand-in procedure (BCSqlServer): the client centre's find (ContactCenterView, called only there): firms whose name (region, address,
-- phone, e-mail) holds the text, and with @ByCRM = 1 the contact whose number (with its project's code) is the text (CRMOIDR).
-- params: @Find, @ByName, @ByCRM, @ByRepair, @ByRegion, @ByAddress, @ByTel, @ByEmail
SELECT 'O0000100' || f.[ID] AS [OIDR], '' AS [CRMOIDR], f.[ID], f.[Name] AS [PREVIEW], f.[Street] AS [ADDRESS], f.[NameRegion] AS [REGION],
  f.[Tel] AS [TEL], f.[email] AS [EMAIL]
FROM [Firms] f WHERE f.[GroupFlag] = 0 AND ((@ByName = 1 AND f.[Name] LIKE '%' || @Find || '%') OR (@ByRegion = 1 AND f.[NameRegion] LIKE '%' || @Find || '%')
  OR (@ByAddress = 1 AND f.[Street] LIKE '%' || @Find || '%') OR (@ByTel = 1 AND f.[Tel] LIKE '%' || @Find || '%') OR (@ByEmail = 1 AND f.[email] LIKE '%' || @Find || '%'))
UNION ALL
SELECT 'O0000100' || c.[FirmID], 'O3000100' || c.[ID], c.[FirmID], c.[Number] || p.[Code], NULL, NULL, NULL, NULL
FROM [CRMContacts] c JOIN [CRMProjects] p ON p.[ID] = c.[ProjectID] WHERE @ByCRM = 1 AND c.[Number] || p.[Code] = @Find;
