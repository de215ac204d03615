-- Stand-in procedure (BCSqlServer): deletes an employee's not-main workplace period (O0101700).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalNotMainWorkPlace] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
