-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for good packs (O0001000, table GoodPacks).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [GoodPacks] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
