-- Stand-in procedure (BCSqlServer): the one row of settings object O0001803 (table AppSettingsTrade), read as 'O0001803' or 'O00018031'.
-- params: @OIDR
SELECT t.*, 'O0001803' AS [OIDR], 'Prekybos nustatymai' AS [Preview] FROM [AppSettingsTrade] t WHERE t.[ID] = 1;
