-- Stand-in procedure (BCSqlServer): schedules a periodic procedure's next run at its first-run time (PeriodicalActionItemView).
-- params: @ID
UPDATE [BC_ScheduledJobs] SET [NextRunOn] = [FirstRunOn] WHERE [ID] = @ID AND [IsEnabled] = 1;
