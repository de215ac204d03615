-- Stand-in procedure (BCSqlServer): deletes an item of the certificate types reference (O0601602); one in use is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalSCertificateTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
