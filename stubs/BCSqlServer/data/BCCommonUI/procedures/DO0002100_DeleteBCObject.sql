-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for firm contact persons (O0002100, table FirmContacts).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [FirmContacts] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
