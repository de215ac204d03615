-- Stand-in procedure (BCSqlServer): deletes a qualification certificate (O0600200); one a work-safety book names is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSQualificationCertificates] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
