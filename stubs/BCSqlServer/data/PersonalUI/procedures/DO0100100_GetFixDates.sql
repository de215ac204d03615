-- Stand-in procedure (BCSqlServer): a department's locking dates; orders and contracts dated on or before them are refused.
-- params: @DepartmentID
SELECT [DateMain], [DatePrimary] FROM [PersonalDepartments] WHERE [ID] = @DepartmentID;
