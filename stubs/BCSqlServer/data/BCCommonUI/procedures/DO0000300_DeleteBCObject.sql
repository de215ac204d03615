-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for banks (O0000300).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [Banks] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
