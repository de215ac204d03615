-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the contact sources (O3000201, table CRMContactSources);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [CRMContactSources] WHERE 'O3000201' || [ParentID] = @OIDR);
DELETE FROM [CRMContactSources] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
