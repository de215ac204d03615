-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObject, for goods (O0000200), with its unit's
-- code and name (MeasureCode, MeasureName), which the trade documents' goods dialogs read from the picked good.
-- params: @OIDR
SELECT g.*, 'O0000200' || g.[ID] AS [OIDR], g.[Name] AS [Preview], m.[Code] AS [MeasureCode], m.[Name] AS [MeasureName],
  CASE WHEN g.[GroupFlag] = 1 THEN 'Group' WHEN g.[WithRest] = 1 THEN 'Good' ELSE 'Service' END || CASE WHEN g.[Active] = 0 THEN 'NA' ELSE '' END AS [OType]
FROM [Goods] g LEFT JOIN [Measures] m ON m.[ID] = g.[MeasureID] WHERE g.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
