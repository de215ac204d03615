-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the CRM projects (O3000204, table CRMProjects);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [CRMProjects] WHERE 'O3000204' || [ParentID] = @OIDR);
DELETE FROM [CRMProjects] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
