-- Stand-in procedure (BCSqlServer): deletes an employee's investment insurance period (O0101600).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalInsurance] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
