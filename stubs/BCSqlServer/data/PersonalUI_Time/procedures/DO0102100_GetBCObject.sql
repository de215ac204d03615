-- Stand-in procedure (BCSqlServer): a pretender to a position (O0102100) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT x.*, 'O0102100' || x.[ID] AS [OIDR], '' AS [Preview] FROM [PersonalStaffPretenders] x WHERE x.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
