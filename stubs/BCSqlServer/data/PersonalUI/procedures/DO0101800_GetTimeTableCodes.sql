-- Stand-in procedure (BCSqlServer): time codes; PersonalTimeCodeID is set for those that suspend social fund accumulation.
-- params:
SELECT c.[ID], c.[Code], c.[Name], s.[PersonalTimeCodeID], s.[Days] FROM [PersonalTimeCodes] c
LEFT JOIN [SocialFundTimeCodes] s ON s.[PersonalTimeCodeID] = c.[ID] AND s.[WithInterval] = 0
WHERE c.[GroupFlag] = 0 ORDER BY c.[Code];
