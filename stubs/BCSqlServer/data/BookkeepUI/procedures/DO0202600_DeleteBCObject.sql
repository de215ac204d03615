-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for debt adjustment acts (O0202600).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [BROperDebtAdjustmentDetails] WHERE [BROperDebtAdjustmentID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [BROperDebtAdjustments] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
