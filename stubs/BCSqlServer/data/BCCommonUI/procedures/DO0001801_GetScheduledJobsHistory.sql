-- Stand-in procedure (BCSqlServer): the periodic procedures' errors (PeriodicalActionsView history by ScheduledJobID).
SELECT * FROM [BC_ScheduledJobsHistory] ORDER BY [ID];
