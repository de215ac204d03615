-- Stand-in procedure (BCSqlServer): a salary norm (its contract and period), for the documents a sheet applies.
-- params: @ID
SELECT n.* FROM [SalaryPersonalNorms] n WHERE n.[ID] = @ID;
