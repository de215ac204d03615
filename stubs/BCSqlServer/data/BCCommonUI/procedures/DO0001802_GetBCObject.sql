-- Stand-in procedure (BCSqlServer): the one row of settings object O0001802 (table AppSettingsGoods), read as 'O0001802' or 'O00018021'.
-- params: @OIDR
SELECT t.*, 'O0001802' AS [OIDR], 'Prekių nustatymai' AS [Preview] FROM [AppSettingsGoods] t WHERE t.[ID] = 1;
