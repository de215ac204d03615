-- Stand-in procedure (BCSqlServer): deletes a street (O1200500); a street with buildings is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [RenterStreets] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
