-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for templates and documents
-- (O0005000); a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [ExportDocuments] WHERE 'O0005000' || [ParentID] = @OIDR);
DELETE FROM [ExportDocuments] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
