-- Stand-in procedure (BCSqlServer): the addresses tree (O1200400): at the top the streets (folders, OIDR the OID, with
-- StreetID), under a street ('','',StreetID,'A') its buildings; a search sends '' and the text (street or number).
-- params: @OIDR, @Find, @ID, @Mode
SELECT 0 AS [ID], 'O1200400' AS [OIDR], s.[Name] AS [Preview], 1 AS [GroupFlag], s.[ID] AS [StreetID]
FROM [RenterStreets] s
WHERE ifnull(@Find, '') = '' AND @Mode IS NULL AND ifnull(@OIDR, '') = '' AND s.[GroupFlag] = 0
  AND EXISTS (SELECT 1 FROM [RenterObjectAddress] b WHERE b.[StreetID] = s.[ID])
UNION ALL
SELECT b.[ID], 'O1200400' || b.[ID], ifnull(s.[Name] || ' ', '') || b.[BuildingNumber] || ifnull(' ' || nullif(b.[CorpsNumber], ''), ''), 0, NULL
FROM [RenterObjectAddress] b LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID]
WHERE @Mode = 'A' AND b.[StreetID] = CAST(@ID AS INTEGER)
  OR ifnull(@Find, '') <> '' AND (s.[Name] LIKE '%' || @Find || '%' OR b.[BuildingNumber] LIKE '%' || @Find || '%')
ORDER BY 3;
