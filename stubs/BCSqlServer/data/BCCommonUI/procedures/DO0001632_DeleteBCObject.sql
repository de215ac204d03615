-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reference pack categories (O0001632, table GoodPackCategories);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [GoodPackCategories] WHERE 'O0001632' || [ParentID] = @OIDR);
DELETE FROM [GoodPackCategories] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
