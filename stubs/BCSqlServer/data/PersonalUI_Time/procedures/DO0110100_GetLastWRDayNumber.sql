-- Stand-in procedure (BCSqlServer): the template day number an employee's schedule gave a day (by user, contract and template).
-- params: @UserID, @PersonalContractID, @WorkRegimeID, @Date
SELECT r.[TemplateDayNumber] FROM [PersonalScheduleRows] r JOIN [PersonalScheduleMembers] m ON m.[GUID] = r.[PersonalScheduleMemberGUID]
WHERE m.[UserID] = @UserID AND m.[PersonalContractID] = @PersonalContractID AND m.[PersonalWorkRegimeID] = @WorkRegimeID
  AND substr(r.[DateD], 1, 10) = CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END LIMIT 1;
