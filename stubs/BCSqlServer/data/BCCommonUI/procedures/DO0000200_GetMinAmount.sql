-- Stand-in procedure (BCSqlServer): a good's minimal amounts by warehouse (GoodView list: MinAmount, Location).
-- params: @OIDR
SELECT a.*, 'O0000700' || a.[ID] AS [OIDR] FROM [GoodMinAmounts] a WHERE 'O0000200' || a.[GoodID] = @OIDR ORDER BY a.[ID];
