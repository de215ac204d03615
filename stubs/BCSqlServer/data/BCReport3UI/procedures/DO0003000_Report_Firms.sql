-- Stand-in procedure (BCSqlServer): the report type "Įmonės pagal šalis" (firms by country); @FirmID: the chosen
-- firms' IDs ("1,3"), or '' for all firms.
-- params: @FirmID
SELECT f.[NameCountry], f.[Name], f.[Code], 1 AS [Cnt], 'O0000100' || f.[ID] AS [FirmOIDR]
FROM [Firms] f
WHERE ifnull(f.[GroupFlag], 0) = 0 AND (ifnull(@FirmID, '') = '' OR ',' || @FirmID || ',' LIKE '%,' || f.[ID] || ',%')
ORDER BY f.[NameCountry], f.[Name];
