-- Stand-in procedure (BCSqlServer): deletes a vehicle (O4000400).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [TransportCars] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
