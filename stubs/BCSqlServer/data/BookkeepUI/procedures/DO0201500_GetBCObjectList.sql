-- Stand-in procedure (BCSqlServer): operations found by number or comment (BROperUIO.FindBROper: '', text;
-- BCObjectUIO.FindObject: 'O0201500', text).
-- params: @OIDR, @Find, @DateFrom, @DateTo
SELECT o.[ID], 'O0201500' || o.[ID] AS [OIDR], trim(ifnull(o.[Number], '') || ' ' || ifnull(o.[Comment], '')) AS [Preview],
  0 AS [GroupFlag], o.[BROperGroupID], o.[FOIDR], 'O0201500' AS [OType], g.[Settings]
FROM [BROper] o LEFT JOIN [BROperGroups] g ON g.[ID] = o.[BROperGroupID]
WHERE o.[Number] LIKE '%' || @Find || '%' OR o.[Comment] LIKE '%' || @Find || '%'
ORDER BY o.[DateD], o.[ID];
