-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the CRM objects (a task's object) (O3000206, table CRMObjects);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [CRMObjects] WHERE 'O3000206' || [ParentID] = @OIDR);
DELETE FROM [CRMObjects] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
