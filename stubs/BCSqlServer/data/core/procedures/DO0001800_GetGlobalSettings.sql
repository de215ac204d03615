-- Stand-in procedure (BCSqlServer): a setting kept in the database (BCSettings.GetBCSettings, global scope: Value).
-- params: @Section, @Key
SELECT [Value] FROM [BC_GlobalSettings] WHERE [Section] = @Section AND [Key] = @Key;
