-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for bank accounts (O0000500, table Accounts).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [Accounts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
