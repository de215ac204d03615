-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for good prices (O0000600, table GoodPrices).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [GoodPrices] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
