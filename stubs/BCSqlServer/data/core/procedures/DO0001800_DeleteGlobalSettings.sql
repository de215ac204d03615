-- Stand-in procedure (BCSqlServer): removes a setting kept in the database (BCSettings.DeleteBCSettings, global scope).
-- params: @Section, @Key
DELETE FROM [BC_GlobalSettings] WHERE [Section] = @Section AND [Key] = @Key;
