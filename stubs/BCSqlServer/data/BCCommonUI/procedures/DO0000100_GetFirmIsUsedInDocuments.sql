-- Stand-in procedure (BCSqlServer): number of documents that use the firm (FirmView.CheckChangePermission reads column 0).
-- The documents' tables belong to other modules: none here.
-- params: @OIDR
SELECT 0 AS [Count];
