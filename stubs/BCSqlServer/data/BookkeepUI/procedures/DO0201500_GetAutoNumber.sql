-- Stand-in procedure (BCSqlServer): the next number of an operation group (BROperUIO.GetAutoNumber: AutoNumber).
-- params: @GroupID, @UserID, @Prefix, @Increase, @OType
SELECT ifnull(max([AutoNumber]), 0) + 1 AS [AutoNumber] FROM [BROper] WHERE [BROperGroupID] = @GroupID;
