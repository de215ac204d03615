-- Stand-in procedure (BCSqlServer): the monthly sums of a social funds record (SocialFundsUIO's depended source).
-- params: @OIDR
SELECT m.* FROM [SocialFundUserSums] m JOIN [SocialFundUsers] s ON s.[GUID] = m.[SocialFundUserGuid]
WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY m.[DateFrom];
