-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reference warehouses (O0001605, table Locations);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [Locations] WHERE 'O0001605' || [ParentID] = @OIDR);
DELETE FROM [Locations] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
