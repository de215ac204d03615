-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for a good's BR template of a kind (O0000800, table GoodBRTemplates).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [GoodBRTemplates] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
