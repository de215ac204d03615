-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for firm addresses (O0002000, table FirmAddresses).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [FirmAddresses] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
