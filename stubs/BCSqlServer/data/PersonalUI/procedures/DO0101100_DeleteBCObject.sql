-- Stand-in procedure (BCSqlServer): deletes an employee's education record (O0101100).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalEducation] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
