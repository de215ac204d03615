-- Stand-in procedure (BCSqlServer): the report type "Įmonių sąrašas" (firms list); @FirmID: the chosen firms' IDs
-- ("1,3"), or none for all firms.
-- params: @FirmID
SELECT f.[Name], f.[Code], f.[NameCountry], 1 AS [Cnt], 'O0000100' || f.[ID] AS [FirmOIDR]
FROM [Firms] f
WHERE ifnull(f.[GroupFlag], 0) = 0 AND (ifnull(@FirmID, '') = '' OR ',' || @FirmID || ',' LIKE '%,' || f.[ID] || ',%')
ORDER BY f.[Name];
