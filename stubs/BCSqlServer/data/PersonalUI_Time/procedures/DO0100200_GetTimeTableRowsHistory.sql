-- Stand-in procedure (BCSqlServer): the day rows replaced by documents of a sheet's members.
-- params: @OIDR
SELECT r.* FROM [PersonalTimeTableRowsHistory] r JOIN [PersonalTimeTableMembers] m ON m.[GUID] = r.[TimeTableMemberGUID]
JOIN [PersonalTimeTables] t ON t.[GUID] = m.[TimeTableGUID] WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY r.[DateD];
