-- Stand-in procedure (BCSqlServer): why a record's accumulation was suspended. None here.
-- params: @OIDR
SELECT NULL AS [DateD], NULL AS [Comment] WHERE 0;
