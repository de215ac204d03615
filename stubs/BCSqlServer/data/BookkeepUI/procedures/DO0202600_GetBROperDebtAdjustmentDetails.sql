-- Stand-in procedure (BCSqlServer): the documents of a debt adjustment act (table BROperDebtAdjustmentDetails).
-- params: @OIDR
SELECT d.* FROM [BROperDebtAdjustmentDetails] d WHERE d.[BROperDebtAdjustmentID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY d.[Date], d.[ID];
