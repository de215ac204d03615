-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for persons (O0001402, table Persons);
-- a group that still holds members is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [Persons] WHERE 'O0001402' || [ParentID] = @OIDR);
DELETE FROM [Persons] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
