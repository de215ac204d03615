-- Stand-in procedure (BCSqlServer): deletes an item of the harmful factors reference (O0601601); one in use is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSDetrimentalFactors] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
