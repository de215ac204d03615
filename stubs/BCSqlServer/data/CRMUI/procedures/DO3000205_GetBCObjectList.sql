-- Stand-in procedure (BCSqlServer): the standard task states (O3000205, table CRMStandardStatusTypes, no groups), as the state
-- dialog's selector lists them; '',N'text' finds by name.
-- params: @OIDR, @Find
SELECT t.*, 'O3000205' || t.[ID] AS [OIDR], t.[Name] AS [Preview], 0 AS [GroupFlag], NULL AS [OType] FROM [CRMStandardStatusTypes] t
WHERE (ifnull(@OIDR, '') <> '' OR t.[Name] LIKE '%' || ifnull(@Find, '') || '%') AND length(ifnull(@OIDR, '')) <= 8 ORDER BY t.[ID];
