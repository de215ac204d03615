-- Stand-in procedure (BCSqlServer): the members of a sheet (one per salary norm).
-- params: @OIDR
SELECT m.* FROM [PersonalTimeTableMembers] m JOIN [PersonalTimeTables] t ON t.[GUID] = m.[TimeTableGUID]
WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
