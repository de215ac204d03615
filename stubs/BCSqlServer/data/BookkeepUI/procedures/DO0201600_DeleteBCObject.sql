-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for templates (O0201600): the
-- template with its lines and their addressees; a group that still holds templates is not deleted (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra šablonų.', 547) WHERE EXISTS (SELECT 1 FROM [BRTemplate] WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BRTemplateAddr] WHERE [BRTemplateAccGUID] IN (SELECT a.[GUID] FROM [BRTemplateAcc] a JOIN [BRTemplate] t ON t.[GUID] = a.[BRTemplateGUID] WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BRTemplateAcc] WHERE [BRTemplateGUID] IN (SELECT [GUID] FROM [BRTemplate] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [BRTemplate] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
