-- Stand-in procedure (BCSqlServer): one component permission of a user; always one row (BCSecurity: AccessDeny, GAccessDeny).
-- params: @ComponentID, @UserName
SELECT ifnull((SELECT [AccessDeny] FROM [BC_Permissions] WHERE [ComponentID] = @ComponentID AND [UserName] = @UserName), 0) AS [AccessDeny],
  0 AS [GAccessDeny];
