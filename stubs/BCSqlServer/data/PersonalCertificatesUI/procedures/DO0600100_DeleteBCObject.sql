-- Stand-in procedure (BCSqlServer): deletes a medical certificate (O0600100) with its factor links.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSMedicalCertificates] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
