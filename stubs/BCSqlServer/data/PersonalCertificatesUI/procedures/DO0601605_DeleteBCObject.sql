-- Stand-in procedure (BCSqlServer): deletes an item of the training methods reference (O0601605); one in use is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSTrainingMethods] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
