-- Stand-in procedure (BCSqlServer): is a system part licensed (BCMainUI.CheckAuthorization reads Authorized = 1)? Never.
-- params: @SystemID, @SystemPartID
SELECT 0 AS [Authorized];
