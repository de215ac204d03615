-- Stand-in procedure (BCSqlServer): deletes an employee's illness certificate (O0101500).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalIllness] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
