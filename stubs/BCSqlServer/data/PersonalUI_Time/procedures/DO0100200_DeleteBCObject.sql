-- Stand-in procedure (BCSqlServer): deletes a sheet with its members, their rows, history and job time.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalTimeTableRows] WHERE [TimeTableMemberGUID] IN (SELECT m.[GUID] FROM [PersonalTimeTableMembers] m
  JOIN [PersonalTimeTables] t ON t.[GUID] = m.[TimeTableGUID] WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalTimeTableRowsHistory] WHERE [TimeTableMemberGUID] IN (SELECT m.[GUID] FROM [PersonalTimeTableMembers] m
  JOIN [PersonalTimeTables] t ON t.[GUID] = m.[TimeTableGUID] WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalTimeTableJobTime] WHERE [TimeTableMemberGUID] IN (SELECT m.[GUID] FROM [PersonalTimeTableMembers] m
  JOIN [PersonalTimeTables] t ON t.[GUID] = m.[TimeTableGUID] WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalTimeTableMembers] WHERE [TimeTableGUID] = (SELECT [GUID] FROM [PersonalTimeTables]
  WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [PersonalTimeTables] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
