-- Stand-in procedure (BCSqlServer): a social funds record's monthly calculated sums and rests (the card's "Sukauptas lėšų likutis" list).
-- They are the salary module's data: its monthly calculation runs SocialFundsUIO.CalculateSocialFunds, which has
-- DO0101800_GetMonthlySocialFundSum store each month's sum; that module is not in this repository and no job here writes
-- them, so the list stays empty.
-- params: @OIDR
SELECT NULL AS [DateD], NULL AS [SumA], NULL AS [CreatedByUser], NULL AS [CreatedDate], NULL AS [RestSum] WHERE 0;
