-- Stand-in procedure (BCSqlServer): the discounts (TradeUI's Discounts, O1000600) of a firm or good (or their group) and those it
-- inherits from its groups (GoodName: the group's name), with the firm each is for (FirmView, FirmGroupView; GoodView and
-- GoodGroupView through DO0000200_GetDiscounts). Discounts have no variants or validity here. The rows pass through a table of
-- the connection so that Valid reaches the client as a bit.
-- params: @OIDR
CREATE TEMP TABLE IF NOT EXISTS [DiscountRows] ([OIDR] nvarchar(20), [DiscountTypeName] nvarchar(100), [VariantName] nvarchar(100),
  [SumFrom] decimal(18,2), [SumTo] decimal(18,2), [Percent] decimal(9,4), [GoodName] nvarchar(200), [Valid] bit, [FirmName] nvarchar(200),
  [Level] int);
DELETE FROM temp.[DiscountRows];
WITH RECURSIVE up([ID], [Level]) AS (SELECT CAST(substr(@OIDR, 9) AS INTEGER), 0
  UNION SELECT o.[ParentID], up.[Level] + 1 FROM up JOIN (SELECT [ID], [ParentID] FROM [Firms] WHERE @OIDR LIKE 'O0000100%'
    UNION ALL SELECT [ID], [ParentID] FROM [Goods] WHERE @OIDR LIKE 'O0000200%') o ON o.[ID] = up.[ID] WHERE ifnull(o.[ParentID], 0) <> 0)
INSERT INTO temp.[DiscountRows]
SELECT 'O1000600' || d.[ID], t.[Name], NULL, d.[SumFrom], d.[SumTo], d.[Percent],
  CASE WHEN up.[Level] > 0 THEN CASE WHEN @OIDR LIKE 'O0000100%' THEN f.[Name] ELSE g.[Name] END END, 1, f.[Name], up.[Level]
FROM up JOIN [Discounts] d ON CASE WHEN @OIDR LIKE 'O0000100%' THEN d.[FirmID] ELSE d.[GoodID] END = up.[ID]
  LEFT JOIN [DiscountTypes] t ON t.[ID] = d.[DiscountTypeID] LEFT JOIN [Firms] f ON f.[ID] = d.[FirmID] LEFT JOIN [Goods] g ON g.[ID] = d.[GoodID];
SELECT [OIDR], [DiscountTypeName], [VariantName], [SumFrom], [SumTo], [Percent], [GoodName], [Valid], [FirmName]
FROM temp.[DiscountRows] ORDER BY [Level], [DiscountTypeName];
