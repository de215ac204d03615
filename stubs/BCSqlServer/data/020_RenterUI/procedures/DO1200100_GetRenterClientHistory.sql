-- Stand-in procedure (BCSqlServer): the history of a client's card; no history is kept here.
-- params: @OIDR
SELECT c.*, 0 AS [OriginalID], NULL AS [ActionDate], 0 AS [Action], '' AS [UserName], '' AS [ClientName], '' AS [PayerName]
FROM [RenterClients] c WHERE 0;
