-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for persons' addresses (O0002600, table UserAddresses).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [UserAddresses] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
