-- Stand-in procedure (BCSqlServer): sets the warranty (months) of a group's goods (frmGoodGaranty), also in subgroups when asked.
-- params: @GroupID, @Garanty, @WithSubgroups
WITH RECURSIVE grp([ID]) AS (SELECT @GroupID UNION SELECT g.[ID] FROM [Goods] g JOIN grp ON g.[ParentID] = grp.[ID]
  WHERE g.[GroupFlag] = 1 AND @WithSubgroups = 1)
UPDATE [Goods] SET [Garanty] = @Garanty WHERE [GroupFlag] = 0 AND [ParentID] IN (SELECT [ID] FROM grp);
