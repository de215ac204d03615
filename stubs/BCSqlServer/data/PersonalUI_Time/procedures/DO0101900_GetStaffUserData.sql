-- Stand-in procedure (BCSqlServer): an employee's position assignment still open on a day (by contract).
-- params: @UserID, @Date, @PersonalContractID
SELECT 'O0102000' || su.[ID] AS [OIDR], su.* FROM [PersonalStaffUsers] su
WHERE su.[UserID] = @UserID AND ifnull(su.[PersonalContractID], @PersonalContractID) = @PersonalContractID
  AND ifnull(substr(su.[DateTo], 1, 10), '2999-12-31') >= CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) WHEN length(@Date) = 8 THEN substr(@Date, 1, 4) || '-' || substr(@Date, 5, 2) || '-' || substr(@Date, 7, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END ORDER BY su.[DateFrom] DESC;
