-- Stand-in procedure (BCSqlServer): stores a setting in the database (BCSettings.SaveBCSettings, global scope).
-- params: @Section, @Key, @Value
INSERT INTO [BC_GlobalSettings] ([Section], [Key], [Value]) VALUES (@Section, @Key, @Value)
  ON CONFLICT ([Section], [Key]) DO UPDATE SET [Value] = excluded.[Value];
