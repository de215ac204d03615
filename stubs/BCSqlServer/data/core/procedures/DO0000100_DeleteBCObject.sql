-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for firms (O0000100).
-- BCObjectUIO.DeleteBCObject sends the OIDR, and optionally the user's name and OIDR.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [Firms] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
