-- Stand-in procedure (BCSqlServer): deletes a repair product (O3020000).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [RepairProducts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
