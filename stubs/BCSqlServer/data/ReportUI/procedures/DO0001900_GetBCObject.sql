-- Stand-in procedure (BCSqlServer): a report or report group (O0001900) by its OIDR, for BCObjectUIO.Read.
-- params: @OIDR
SELECT r.*, 'O0001900' || r.[ID] AS [OIDR], r.[Name] AS [Preview], '' AS [ParentCode]
FROM [Reports2] r WHERE r.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
