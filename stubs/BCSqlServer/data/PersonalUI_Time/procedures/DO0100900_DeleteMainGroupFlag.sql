-- Stand-in procedure (BCSqlServer): clears the main flag of every variant but @ID (another one is being made the main one).
-- params: @ID
UPDATE [PersonalWorkTimeNorms] SET [MainGroupFlag] = 0 WHERE [GroupFlag] = 1 AND [ID] <> @ID;
