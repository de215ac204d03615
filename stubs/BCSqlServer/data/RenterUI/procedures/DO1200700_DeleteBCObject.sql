-- Stand-in procedure (BCSqlServer): deletes a destination (O1200700).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [RenterDestinations] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
