-- Stand-in procedure (BCSqlServer): is the firm a branch (FirmView shows the branch list when Exist > 0)? No branches here.
-- params: @OIDR
SELECT 0 AS [Exist];
