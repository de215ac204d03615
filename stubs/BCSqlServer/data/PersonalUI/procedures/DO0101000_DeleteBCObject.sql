-- Stand-in procedure (BCSqlServer): deletes an employee's family member (O0101000).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalFamily] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
