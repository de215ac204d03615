-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for security users (O0001500): the
-- role or user with its permissions and a user's log-in; a role that still has users is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Rolėje yra vartotojų.', 547) WHERE EXISTS (SELECT 1 FROM [SecUsers] WHERE 'O0001500' || [ParentID] = @OIDR);
DELETE FROM [BC_Permissions] WHERE [UserName] = (SELECT [Name] FROM [SecUsers] WHERE 'O0001500' || [ID] = @OIDR);
DELETE FROM [BC_Logins] WHERE [Name] = (SELECT [Name] FROM [SecUsers] WHERE 'O0001500' || [ID] = @OIDR AND [ParentID] <> 0);
DELETE FROM [SecUsers] WHERE 'O0001500' || [ID] = @OIDR;
