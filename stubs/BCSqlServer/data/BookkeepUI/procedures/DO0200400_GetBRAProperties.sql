-- Stand-in procedure (BCSqlServer): the properties an account can have (BRAccountPlanAccountView: ID, Code, Name).
-- params: @OIDR
SELECT [ID], [Code], [Name] FROM [BRAProperties] ORDER BY [ID];
