-- Stand-in procedure (BCSqlServer): the absence codes (base code an absence) that may suspend social fund accumulation;
-- PersonalTimeCodeID is set for those that do. Replaces PersonalUI's, which listed worked-time codes as well.
-- params:
SELECT c.[ID], c.[Code], c.[Name], s.[PersonalTimeCodeID], s.[Days] FROM [PersonalTimeCodes] c
LEFT JOIN [SocialFundTimeCodes] s ON s.[PersonalTimeCodeID] = c.[ID] AND s.[WithInterval] = 0
LEFT JOIN [PersonalTimeIndications] i ON i.[Code] = c.[CodeByDefinition]
WHERE c.[GroupFlag] = 0 AND ifnull(i.[IsAbsence], 1) = 1 ORDER BY c.[Code];
