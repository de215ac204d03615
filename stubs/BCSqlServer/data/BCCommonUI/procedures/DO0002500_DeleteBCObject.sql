-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for firm activities (O0002500, table FirmActivities).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [FirmActivities] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
