-- Stand-in procedure (BCSqlServer): deletes one calendar entry.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalHolidays] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
