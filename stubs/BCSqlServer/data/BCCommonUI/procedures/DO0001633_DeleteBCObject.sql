-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reference pack types (O0001633, table GoodPackTypes);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [GoodPackTypes] WHERE 'O0001633' || [ParentID] = @OIDR);
DELETE FROM [GoodPackTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
