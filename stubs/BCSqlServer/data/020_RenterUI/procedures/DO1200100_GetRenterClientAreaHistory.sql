-- Stand-in procedure (BCSqlServer): the history of a client's premises links; no history is kept here.
-- params: @OIDR
SELECT 0 AS [ID], 0 AS [OriginalID], '' AS [FullAddress], NULL AS [ActionDate], 0 AS [Action], '' AS [UserName] WHERE 0;
