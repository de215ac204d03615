-- Stand-in procedure (BCSqlServer): the accounts a debt adjustment group reconciles, with their names
-- (BROperDebtAdjustmentGroupUIO.Read, table BROperDebtAdjustmentGroupAccountSettings).
-- params: @OIDR
SELECT s.*, a.[Name] FROM [BROperDebtAdjustmentGroupAccountSettings] s LEFT JOIN [BRAccountPlan] a ON a.[Account] = s.[Account]
WHERE s.[BROperDebtAdjustmentGroupID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[Account];
