-- Stand-in procedure (BCSqlServer): the one row of settings object O0001801 (table AppSettingsSystem), read as 'O0001801' or 'O00018011'.
-- params: @OIDR
SELECT t.*, 'O0001801' AS [OIDR], 'Sistemos nustatymai' AS [Preview] FROM [AppSettingsSystem] t WHERE t.[ID] = 1;
