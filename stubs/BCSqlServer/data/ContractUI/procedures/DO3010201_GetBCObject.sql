-- Stand-in procedure (BCSqlServer): a contract type or type group (O3010201) by its OIDR ('' for a new one); ParentCode is the group's name.
-- params: @OIDR
SELECT t.*, 'O3010201' || t.[ID] AS [OIDR], t.[Name] AS [Preview], ifnull(g.[Name], '') AS [ParentCode]
FROM [ContractTypes] t LEFT JOIN [ContractTypes] g ON g.[ID] = t.[ParentID] WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
