-- Stand-in procedure (BCSqlServer): the absence codes; PersonalTimeCodeID is set for those that stop accumulation when they
-- last longer than Days. Replaces PersonalUI's, which listed worked-time codes as well.
-- params:
SELECT c.[ID], c.[Code], c.[Name], s.[PersonalTimeCodeID], ifnull(s.[Days], 0) AS [Days] FROM [PersonalTimeCodes] c
LEFT JOIN [SocialFundTimeCodes] s ON s.[PersonalTimeCodeID] = c.[ID] AND s.[WithInterval] = 1
LEFT JOIN [PersonalTimeIndications] i ON i.[Code] = c.[CodeByDefinition]
WHERE c.[GroupFlag] = 0 AND ifnull(i.[IsAbsence], 1) = 1 ORDER BY c.[Code];
