-- Stand-in procedure (BCSqlServer): deletes an item of the qualifications reference (O0601603); one in use is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSQualifications] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
