-- Stand-in procedure (BCSqlServer): the history of a premise's clients; no history is kept here.
-- params: @OIDR
SELECT ac.*, 0 AS [OriginalID], NULL AS [ActionDate], 0 AS [Action], '' AS [UserName], '' AS [ClientName], '' AS [Region] FROM [RenterAreaClients] ac WHERE 0;
