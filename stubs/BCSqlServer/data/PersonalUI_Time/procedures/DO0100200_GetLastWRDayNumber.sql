-- Stand-in procedure (BCSqlServer): the template day number a sheet gave an employee's day (by user, template and contract).
-- params: @UserID, @WorkRegimeID, @PersonalContractID, @Date
SELECT r.[WRDayNumber] FROM [PersonalTimeTableRows] r JOIN [PersonalTimeTableMembers] m ON m.[GUID] = r.[TimeTableMemberGUID]
JOIN [SalaryPersonalNorms] n ON n.[ID] = m.[SalaryPersonalNormID]
WHERE m.[UserID] = @UserID AND n.[WorkRegimeID] = @WorkRegimeID AND n.[PersonalContractID] = @PersonalContractID
  AND substr(r.[DateD], 1, 10) = CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END AND r.[WRDayNumber] IS NOT NULL LIMIT 1;
