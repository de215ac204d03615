-- Stand-in procedure (BCSqlServer): deletes a discount (O1200300).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [RenterDiscounts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
