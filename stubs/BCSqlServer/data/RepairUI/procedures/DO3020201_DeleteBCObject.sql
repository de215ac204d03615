-- Stand-in procedure (BCSqlServer): deletes a repair status (O3020201); its price list goes with it (ON DELETE CASCADE).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [RepairStatuses] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
