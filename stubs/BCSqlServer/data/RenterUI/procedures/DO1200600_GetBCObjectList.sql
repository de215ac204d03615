-- Stand-in procedure (BCSqlServer): the premises tree (O1200600, picked in frmAddClient and the calculation filter): at
-- the top the buildings (OIDR O1200400..), under a building its premises; a search sends the OID and the text
-- (number, description or street).
-- params: @OIDR, @Find, @ID, @Mode
SELECT b.[ID], 'O1200400' || b.[ID] AS [OIDR], ifnull(s.[Name] || ' ', '') || b.[BuildingNumber] AS [Preview], 1 AS [GroupFlag], NULL AS [ClientArea]
FROM [RenterObjectAddress] b LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID]
WHERE ifnull(@Find, '') = '' AND ifnull(@OIDR, '') NOT LIKE 'O1200400_%'
UNION ALL
SELECT a.[ID], 'O1200600' || a.[ID], ifnull(s.[Name] || ' ', '') || b.[BuildingNumber] || '-' || a.[Number], 0, a.[ClientArea]
FROM [RenterObjectAddressAreas] a JOIN [RenterObjectAddress] b ON b.[ID] = a.[RenterObjectAddressID] LEFT JOIN [RenterStreets] s ON s.[ID] = b.[StreetID]
WHERE @OIDR LIKE 'O1200400_%' AND b.[ID] = CAST(substr(@OIDR, 9) AS INTEGER)
  OR ifnull(@Find, '') <> '' AND (a.[Number] LIKE '%' || @Find || '%' OR a.[Description] LIKE '%' || @Find || '%' OR s.[Name] LIKE '%' || @Find || '%')
ORDER BY 3;
