-- Stand-in procedure (BCSqlServer): the base codes a time code is defined by (all, or the one with @Code).
-- params: @Code
SELECT i.[ID], 'O0100800' AS [OIDR], i.[Code] || ' ' || i.[Name] AS [Preview], 0 AS [GroupFlag], i.[Code], i.[Name]
FROM [PersonalTimeIndications] i WHERE ifnull(@Code, '') = '' OR i.[Code] = @Code ORDER BY i.[ID];
