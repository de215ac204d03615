-- Stand-in procedure (BCSqlServer): the orders whose codes a stored sheet's rows carry (member GUID, order OIDR).
-- params: @ID
SELECT DISTINCT m.[GUID], r.[FOIDR] FROM [PersonalTimeTableRows] r JOIN [PersonalTimeTableMembers] m ON m.[GUID] = r.[TimeTableMemberGUID]
JOIN [PersonalTimeTables] t ON t.[GUID] = m.[TimeTableGUID] WHERE t.[ID] = @ID AND r.[FOIDR] LIKE 'O0100700%';
