-- Stand-in procedure (BCSqlServer): the scheduler's state (PeriodicalActionsView: State); @TurnOn 0 / 1 turns it off / on,
-- 2 only reads it.
-- params: @TurnOn
UPDATE [BC_ServiceState] SET [State] = @TurnOn WHERE @TurnOn IN (0, 1);
SELECT [State] FROM [BC_ServiceState];
