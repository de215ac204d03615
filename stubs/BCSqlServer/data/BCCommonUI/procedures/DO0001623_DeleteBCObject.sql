-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reference personal titles (O0001623, table PersonalTitles);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [PersonalTitles] WHERE 'O0001623' || [ParentID] = @OIDR);
DELETE FROM [PersonalTitles] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
