-- Stand-in procedure (BCSqlServer): the time codes that stop accumulation after @Days days become those in @IDs (',5,7,').
-- params: @IDs, @Days
DELETE FROM [SocialFundTimeCodes] WHERE [WithInterval] = 1;
INSERT INTO [SocialFundTimeCodes] ([PersonalTimeCodeID], [WithInterval], [Days])
SELECT [ID], 1, @Days FROM [PersonalTimeCodes] WHERE @IDs LIKE '%,' || [ID] || ',%';
