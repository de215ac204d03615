-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for debt adjustment groups
-- (O0202500): the group with its accounts and acts.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [BROperDebtAdjustmentDetails] WHERE [BROperDebtAdjustmentID] IN (SELECT [ID] FROM [BROperDebtAdjustments] WHERE [BROperDebtAdjustmentGroupID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BROperDebtAdjustments] WHERE [BROperDebtAdjustmentGroupID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [BROperDebtAdjustmentGroupAccountSettings] WHERE [BROperDebtAdjustmentGroupID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [BROperDebtAdjustmentGroups] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
