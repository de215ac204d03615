-- Stand-in procedure (BCSqlServer): the next number of a debt adjustment group (BROperDebtAdjustmentUIO.GetAutoNumber).
-- params: @GroupID, @UserID
SELECT ifnull(max([AutoNumber]), 0) + 1 AS [AutoNumber] FROM [BROperDebtAdjustments] WHERE [BROperDebtAdjustmentGroupID] = @GroupID;
