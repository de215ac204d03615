-- Stand-in procedure (BCSqlServer): the periodic procedures (PeriodicalActionsView list: Preview, IsEnabled, FirstRunOn,
-- IsRepeatable, NextRunOn, LastStartOn, LastRunOn, LastRunOK; saved back as table BC_ScheduledJobs).
-- params: @CultureName
SELECT j.*, j.[Name] AS [Preview] FROM [BC_ScheduledJobs] j ORDER BY j.[ID];
