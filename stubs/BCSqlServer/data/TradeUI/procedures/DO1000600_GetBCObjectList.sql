-- Stand-in procedure (BCSqlServer): the discounts catalogue (O1000600): each discount as "type percent% firm / good"; with
-- @Find, those whose text contains it.
-- params: @OIDR, @Find
SELECT d.[ID], 'O1000600' || d.[ID] AS [OIDR], 0 AS [GroupFlag], NULL AS [OType], d.[Percent], d.[SumFrom], d.[SumTo],
  t.[Name] || ' ' || CAST(d.[Percent] AS TEXT) || '%' || ifnull(' ' || f.[Name], '') || ifnull(' / ' || g.[Name], '') AS [Preview]
FROM [Discounts] d LEFT JOIN [DiscountTypes] t ON t.[ID] = d.[DiscountTypeID] LEFT JOIN [Firms] f ON f.[ID] = d.[FirmID]
  LEFT JOIN [Goods] g ON g.[ID] = d.[GoodID]
WHERE (ifnull(@Find, '') = '' OR t.[Name] LIKE '%' || @Find || '%' OR f.[Name] LIKE '%' || @Find || '%' OR g.[Name] LIKE '%' || @Find || '%')
  AND length(ifnull(@OIDR, '')) <= 8 ORDER BY t.[Name], d.[ID];
