-- Stand-in procedure (BCSqlServer): a staff position, group or department (O0101900, PersonalStaffUIO) by its OIDR, or '' for a new one.
-- params: @OIDR
SELECT s.*, 'O0101900' || s.[ID] AS [OIDR], s.[Name] AS [Preview] FROM [PersonalStaff] s WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
