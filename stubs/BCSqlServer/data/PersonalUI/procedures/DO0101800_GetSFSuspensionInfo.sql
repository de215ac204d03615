-- Stand-in procedure (BCSqlServer): why a social funds record's accumulation was suspended (the card's "Sustabdymo priežastys" list). The
-- salary module's monthly calculation decides and records it (SocialFundsUIO.CalculateSocialFunds with the SF settings' time
-- codes); that module is not in this repository and no job here writes it, so the list stays empty.
-- params: @OIDR
SELECT NULL AS [DateD], NULL AS [Comment] WHERE 0;
