-- Stand-in procedure (BCSqlServer): deletes a training (O0600400).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSTrainings] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
