-- Stand-in procedure (BCSqlServer): takes a periodic procedure off the schedule (PeriodicalActionItemView).
-- params: @ID
UPDATE [BC_ScheduledJobs] SET [NextRunOn] = NULL WHERE [ID] = @ID;
