-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reference units of measure (O0001606, table Measures);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [Measures] WHERE 'O0001606' || [ParentID] = @OIDR);
DELETE FROM [Measures] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
