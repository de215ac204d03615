-- Stand-in procedure (BCSqlServer): deletes an employee's invalidity period (O0101400).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalInvalidity] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
