-- Stand-in procedure (BCSqlServer): the goods lines of a trade document (depended source "Purchases" of the document's UIO) with
-- the good's code, name, stock and S/N flags and the warehouse's name; for the print tags the line's number (Nr) and
-- the codes the goods table sorts by (Kodas, KanceliarinesPrekesKodas: no stationery codes are kept here).
-- The unit's code is that of the unit the line's MeasureID names (the goods dialogs' unit menu sets only the MeasureID).
-- params: @OIDR
SELECT l.[ID], l.[GUID], l.[DocumentGUID], l.[GoodID], l.[MeasureID], ifnull(m.[Code], l.[MeasureCode]) AS [MeasureCode],
  l.[Amount], l.[AmountMeasure], l.[AmountFlag], l.[Price], l.[DiscountFactor], l.[VATFactor], l.[VATFlag], l.[SumA],
  l.[CurrencyRate], l.[LocationID], l.[Comment], l.[TargetID], l.[UsedAmountMeasure], l.[SourceID], l.[PriceSale],
  l.[PriceSaleWithVAT], g.[Code] AS [GoodCode], g.[Name] AS [GoodName], ifnull(g.[WithRest], 0) AS [GoodWithRest],
  ifnull(g.[WithItems], 0) AS [GoodWithItems], w.[Name] AS [LocationName], row_number() OVER (ORDER BY l.[ID]) AS [Nr],
  ifnull(g.[Code], '') AS [Kodas], '' AS [KanceliarinesPrekesKodas]
FROM [Purchases] l JOIN [Documents] d ON d.[GUID] = l.[DocumentGUID] LEFT JOIN [Goods] g ON g.[ID] = l.[GoodID]
  LEFT JOIN [Locations] w ON w.[ID] = l.[LocationID] LEFT JOIN [Measures] m ON m.[ID] = l.[MeasureID]
WHERE d.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY l.[ID];
