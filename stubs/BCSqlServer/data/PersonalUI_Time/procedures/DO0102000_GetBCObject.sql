-- Stand-in procedure (BCSqlServer): an employee's assignment to a position (O0102000) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT x.*, 'O0102000' || x.[ID] AS [OIDR], '' AS [Preview] FROM [PersonalStaffUsers] x WHERE x.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
