-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for good units (O0000400, table GoodMeasures).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [GoodMeasures] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
