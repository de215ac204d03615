-- Stand-in procedure (BCSqlServer): which accounts have which property (BRAccountPlanAccountView: Code, Account).
-- params: @OIDR
SELECT p.[Code], a.[Account] FROM [BRAccountPlan] a JOIN [BRAProperties] p ON p.[ID] = a.[BRAPropertyID] ORDER BY a.[Account];
