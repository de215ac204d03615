-- Stand-in procedure (BCSqlServer): all time codes with their base code, for sheets and schedules.
-- params:
SELECT c.[ID], c.[Code], c.[Name], c.[CodeByDefinition], c.[ByHours], c.[IsWorkTime], c.[IsRemoteWorkTime]
FROM [PersonalTimeCodes] c WHERE c.[GroupFlag] = 0 ORDER BY c.[Code];
