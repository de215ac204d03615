-- Stand-in procedure (BCSqlServer): deletes a pretender to a position (O0102100).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalStaffPretenders] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
