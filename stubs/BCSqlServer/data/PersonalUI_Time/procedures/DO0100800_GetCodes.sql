-- Stand-in procedure (BCSqlServer): all time codes with their base code and salary code, for sheets, schedules and the
-- work data that orders and contracts give.
-- params:
SELECT c.[ID], c.[Code], c.[Name], c.[CodeByDefinition], c.[ByHours], c.[IsWorkTime], c.[IsRemoteWorkTime], c.[SalaryCodeID]
FROM [PersonalTimeCodes] c WHERE c.[GroupFlag] = 0 ORDER BY c.[Code];
