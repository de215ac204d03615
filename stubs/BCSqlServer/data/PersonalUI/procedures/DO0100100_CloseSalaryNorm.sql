-- Stand-in procedure (BCSqlServer): closes a salary norm on @DateTo (a new main order opens the next one).
-- @DateTo is the client's short date (MM/dd/yyyy, yyyy.MM.dd or yyyy-MM-dd).
-- params: @ID, @DateTo
UPDATE [SalaryPersonalNorms] SET [DateTo] = CASE WHEN instr(@DateTo, '/') > 0 THEN substr(@DateTo, 7, 4) || '-' || substr(@DateTo, 1, 2) || '-' || substr(@DateTo, 4, 2) ELSE replace(substr(@DateTo, 1, 10), '.', '-') END || ' 00:00:00' WHERE [ID] = @ID;
