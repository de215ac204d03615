-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reference additional destinations (O0001615, table AdditionalDestinations);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [AdditionalDestinations] WHERE 'O0001615' || [ParentID] = @OIDR);
DELETE FROM [AdditionalDestinations] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
