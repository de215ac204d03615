-- Stand-in procedure (BCSqlServer): the currencies a BR line can be in (frmBROperRecord, journal filters: Code, Name).
-- params: @Date
SELECT [Code], [Name] FROM [Currencies] ORDER BY [Code];
