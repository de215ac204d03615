-- Stand-in procedure (BCSqlServer): deletes an employee's assignment to a position (O0102000).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalStaffUsers] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
