-- Stand-in procedure (BCSqlServer): the logged-in user's row (BCMainUI.UserAuthorize: ID, OIDR, Name, LastName, UsrTitle).
-- params: @UserName
SELECT u.*, 'O0001401' || u.[ID] AS [OIDR], u.[Name] || ' ' || u.[LastName] AS [Preview]
FROM [Users] u WHERE u.[LoginName] = @UserName;
