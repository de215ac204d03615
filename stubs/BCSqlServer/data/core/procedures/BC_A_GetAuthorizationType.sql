-- Stand-in procedure (BCSqlServer): licence type of the database. The stand-in holds no licence: 2 = SyroLixNotAuthorized
-- (AuthorizationTypes: 0 full, 1 shell, 2 not authorized), so BCMainUI.Authorize refuses the log-in as for an unlicensed database.
SELECT 2 AS [AuthorizationType];
