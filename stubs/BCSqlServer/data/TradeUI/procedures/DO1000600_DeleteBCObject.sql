-- Stand-in procedure (BCSqlServer): deletes a discount (O1000600).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [Discounts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
