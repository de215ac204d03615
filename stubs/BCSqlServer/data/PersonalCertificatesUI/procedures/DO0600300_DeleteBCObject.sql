-- Stand-in procedure (BCSqlServer): deletes a work-safety book entry (O0600300).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSWorkSafetyBooks] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
