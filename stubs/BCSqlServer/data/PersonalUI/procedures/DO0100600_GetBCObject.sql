-- Stand-in procedure (BCSqlServer): an order type or group (O0100600) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT t.*, 'O0100600' || t.[ID] AS [OIDR], t.[Name] AS [Preview] FROM [PersonalOrderTypes] t
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
