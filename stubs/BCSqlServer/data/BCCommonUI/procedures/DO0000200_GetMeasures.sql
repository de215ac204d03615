-- Stand-in procedure (BCSqlServer): a good's other units (GoodView list: MeasureName, Price, Scale, Scale2, OIDR of O0000400;
-- the goods dialogs' unit menus and prices: MeasureCode, and FOIDR, the unit's own object O0001606).
-- params: @OIDR
SELECT gm.*, 'O0000400' || gm.[ID] AS [OIDR], m.[Name] AS [MeasureName], m.[Code] AS [MeasureCode],
  'O0001606' || gm.[MeasureID] AS [FOIDR] FROM [GoodMeasures] gm JOIN [Measures] m ON m.[ID] = gm.[MeasureID]
WHERE 'O0000200' || gm.[GoodID] = @OIDR ORDER BY gm.[ID];
