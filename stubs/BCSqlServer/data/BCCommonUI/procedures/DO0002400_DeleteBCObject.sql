-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for firm managers (O0002400, table FirmServers).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [FirmServers] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
