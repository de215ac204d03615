-- Stand-in procedure (BCSqlServer): all component permissions of a user (BCSecurity.CheckPermission: ComponentID, AccessDeny).
-- params: @UserName
SELECT [ComponentID], [AccessDeny] FROM [BC_Permissions] WHERE [UserName] = @UserName;
