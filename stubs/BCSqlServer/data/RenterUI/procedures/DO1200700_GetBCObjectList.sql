-- Stand-in procedure (BCSqlServer): the destinations list (O1200700); a search sends '' and the text.
-- params: @OIDR, @Find
SELECT d.[ID], 'O1200700' || d.[ID] AS [OIDR], d.[Name] AS [Preview], 0 AS [GroupFlag], d.[Code]
FROM [RenterDestinations] d WHERE (ifnull(@Find, '') = '' OR d.[Name] LIKE '%' || @Find || '%' OR d.[Code] LIKE '%' || @Find || '%')
  AND length(ifnull(@OIDR, '')) <= 8 ORDER BY d.[Name];
