-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for minimal amounts (O0000700, table GoodMinAmounts).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [GoodMinAmounts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
