-- Stand-in procedure (BCSqlServer): the time codes that suspend accumulation become those in @IDs (',5,7,').
-- params: @IDs
DELETE FROM [SocialFundTimeCodes] WHERE [WithInterval] = 0;
INSERT INTO [SocialFundTimeCodes] ([PersonalTimeCodeID], [WithInterval], [Days])
SELECT [ID], 0, 0 FROM [PersonalTimeCodes] WHERE @IDs LIKE '%,' || [ID] || ',%';
