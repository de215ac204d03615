-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for staff (O0001401, table Users);
-- a group that still holds members is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [Users] WHERE 'O0001401' || [ParentID] = @OIDR);
DELETE FROM [Users] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
