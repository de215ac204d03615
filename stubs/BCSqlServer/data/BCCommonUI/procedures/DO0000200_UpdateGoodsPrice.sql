-- Stand-in procedure (BCSqlServer): changes the sale prices of a group's goods by a percent (frmPriceChange), also in
-- subgroups when asked.
-- params: @GroupID, @Percent, @WithSubgroups
WITH RECURSIVE grp([ID]) AS (SELECT @GroupID UNION SELECT g.[ID] FROM [Goods] g JOIN grp ON g.[ParentID] = grp.[ID]
  WHERE g.[GroupFlag] = 1 AND @WithSubgroups = 1)
UPDATE [Goods] SET [Price] = round([Price] * (100.0 + @Percent) / 100, 2) WHERE [GroupFlag] = 0 AND [ParentID] IN (SELECT [ID] FROM grp);
