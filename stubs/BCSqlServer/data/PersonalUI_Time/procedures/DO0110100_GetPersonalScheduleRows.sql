-- Stand-in procedure (BCSqlServer): the day rows of a schedule's members.
-- params: @OIDR
SELECT r.* FROM [PersonalScheduleRows] r JOIN [PersonalScheduleMembers] m ON m.[GUID] = r.[PersonalScheduleMemberGUID]
JOIN [PersonalSchedules] s ON s.[GUID] = m.[PersonalScheduleGUID] WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY r.[DateD];
