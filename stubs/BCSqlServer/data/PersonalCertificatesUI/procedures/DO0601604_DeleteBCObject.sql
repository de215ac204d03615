-- Stand-in procedure (BCSqlServer): deletes an item of the training document types reference (O0601604); one in use is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSTrainingDocumentTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
