-- Stand-in procedure (BCSqlServer): deletes a work schedule with its members and day rows.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalScheduleRows] WHERE [PersonalScheduleMemberGUID] IN (SELECT m.[GUID] FROM [PersonalScheduleMembers] m
  JOIN [PersonalSchedules] s ON s.[GUID] = m.[PersonalScheduleGUID] WHERE s.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalScheduleMembers] WHERE [PersonalScheduleGUID] = (SELECT [GUID] FROM [PersonalSchedules]
  WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalSchedules] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
