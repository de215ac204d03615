-- Stand-in procedure (BCSqlServer): deletes a repair order or order group (O3020100).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [RepairOrders] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
