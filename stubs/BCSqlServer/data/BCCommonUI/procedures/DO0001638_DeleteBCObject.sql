-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reference document types of titles (O0001638, table PersonalDocumentTypes);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [PersonalDocumentTypes] WHERE 'O0001638' || [ParentID] = @OIDR);
DELETE FROM [PersonalDocumentTypes] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
