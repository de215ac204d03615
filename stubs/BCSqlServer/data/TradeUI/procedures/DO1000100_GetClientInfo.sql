-- Stand-in procedure (BCSqlServer): the buyer's or supplier's data for a trade document's printable tags (a firm, by its OIDR).
-- params: @OIDR
SELECT 'O0000100' || f.[ID] AS [OIDR], f.[Name], f.[Code], f.[VATCode], f.[Street], f.[NameRegion] AS [City], f.[PostCode],
  f.[Tel], f.[Fax], f.[email]
FROM [Firms] f WHERE 'O0000100' || f.[ID] = @OIDR;
