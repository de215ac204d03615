-- Stand-in procedure (BCSqlServer): time codes; PersonalTimeCodeID is set for those that stop accumulation when they last
-- longer than Days.
-- params:
SELECT c.[ID], c.[Code], c.[Name], s.[PersonalTimeCodeID], ifnull(s.[Days], 0) AS [Days] FROM [PersonalTimeCodes] c
LEFT JOIN [SocialFundTimeCodes] s ON s.[PersonalTimeCodeID] = c.[ID] AND s.[WithInterval] = 1
WHERE c.[GroupFlag] = 0 ORDER BY c.[Code];
