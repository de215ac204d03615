-- Stand-in procedure (BCSqlServer): the employee's salary norms (work data), PersonalUIO's depended source.
-- params: @OIDR
SELECT n.* FROM [SalaryPersonalNorms] n WHERE n.[PersonalID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY n.[DateFrom] DESC;
