-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_GetBCObjectList, for goods (O0000200).
-- GoodUIO sends 'OIDR','',active,notActive,code,'location',byLocation,sortByCode,onlyWithRest[,showPath], or '',N'text',... to
-- find. Rows: ID, OIDR, Preview, GroupFlag, ParentID, OType (GoodUIO.GetIconKey), VAT, PriceWithVAT (a new good copies them),
-- CurrencyID and WithRest (a picked service, RepairStatusView).
-- params: @OIDR, @Find, @ShowActive, @ShowNotActive, @ShowCode, @Location, @ByLocation, @SortByCode, @OnlyWithRest, @ShowPath
SELECT g.[ID], 'O0000200' || g.[ID] AS [OIDR], g.[ParentID], g.[GroupFlag], g.[Code], g.[VAT], g.[PriceWithVAT], g.[CurrencyID], g.[WithRest],
  CASE WHEN @ShowCode = 1 AND g.[GroupFlag] = 0 AND ifnull(g.[Code], '') <> '' THEN g.[Code] || ' ' || g.[Name] ELSE g.[Name] END AS [Preview],
  CASE WHEN g.[GroupFlag] = 1 THEN 'Group' WHEN g.[WithRest] = 1 THEN 'Good' ELSE 'Service' END || CASE WHEN g.[Active] = 0 THEN 'NA' ELSE '' END AS [OType]
FROM [Goods] g
WHERE CASE WHEN ifnull(@Find, '') <> '' THEN (g.[Name] LIKE '%' || @Find || '%' OR g.[Code] LIKE @Find || '%') AND g.[GroupFlag] = 0
           WHEN length(@OIDR) > 8 THEN g.[ParentID] = CAST(substr(@OIDR, 9) AS INTEGER)
           ELSE ifnull(g.[ParentID], 0) = 0 END
  AND (g.[GroupFlag] = 1 OR (g.[Active] = 1 AND ifnull(@ShowActive, 1) = 1) OR (g.[Active] = 0 AND ifnull(@ShowNotActive, 1) = 1))
ORDER BY g.[GroupFlag] DESC, CASE WHEN @SortByCode = 1 THEN g.[Code] ELSE g.[Name] END;
