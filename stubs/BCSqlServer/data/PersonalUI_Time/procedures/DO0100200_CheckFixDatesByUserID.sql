-- Stand-in procedure (BCSqlServer): the locking date of an employee's department (DateMain, set by block updating) when a
-- document from @DateD (a short date) falls on or before it; the illness certificate dialog then refuses to save.
-- params: @UserID, @DateD
SELECT d.[DateMain] AS [DateFix] FROM [Users] u JOIN [PersonalDepartments] d ON d.[ID] = u.[DepartmentID]
WHERE u.[ID] = @UserID AND substr(d.[DateMain], 1, 10) >= CASE WHEN instr(@DateD, '/') > 0
  THEN substr(@DateD, 7, 4) || '-' || substr(@DateD, 1, 2) || '-' || substr(@DateD, 4, 2) ELSE replace(substr(@DateD, 1, 10), '.', '-') END;
