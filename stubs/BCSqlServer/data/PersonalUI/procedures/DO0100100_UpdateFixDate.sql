-- Stand-in procedure (BCSqlServer): sets the final (@IsMain 1) or intermediate locking date of a department, or of every
-- department when @DepartmentID is 0.
-- @Date is the client's short date (MM/dd/yyyy, yyyy.MM.dd or yyyy-MM-dd).
-- params: @Date, @DepartmentID, @IsMain
UPDATE [PersonalDepartments]
SET [DateMain] = CASE WHEN @IsMain = 1 THEN CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END || ' 00:00:00' ELSE [DateMain] END,
    [DatePrimary] = CASE WHEN @IsMain = 1 THEN [DatePrimary] ELSE CASE WHEN instr(@Date, '/') > 0 THEN substr(@Date, 7, 4) || '-' || substr(@Date, 1, 2) || '-' || substr(@Date, 4, 2) ELSE replace(substr(@Date, 1, 10), '.', '-') END || ' 00:00:00' END
WHERE @DepartmentID = 0 OR [ID] = @DepartmentID;
