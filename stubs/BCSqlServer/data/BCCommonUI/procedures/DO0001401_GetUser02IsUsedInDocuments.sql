-- Stand-in procedure (BCSqlServer): number of documents that use the person (PersonalView reads column 0). Documents belong
-- to other modules: none here.
-- params: @OIDR
SELECT 0 AS [Count];
