-- Stand-in procedure (BCSqlServer): stores a component permission of a user (BCSecurity.SetPermission).
-- params: @ComponentID, @AccessDeny, @UserName
INSERT INTO [BC_Permissions] ([UserName], [ComponentID], [AccessDeny]) VALUES (@UserName, @ComponentID, @AccessDeny)
  ON CONFLICT ([UserName], [ComponentID]) DO UPDATE SET [AccessDeny] = excluded.[AccessDeny];
