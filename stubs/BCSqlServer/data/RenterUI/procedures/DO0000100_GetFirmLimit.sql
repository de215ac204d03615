-- Stand-in procedure (BCSqlServer): a firm's payment term in days (RenterUI's invoices: pay date = invoice date + days).
-- params: @OIDR
SELECT ifnull(f.[LimitDays], 0) AS [LimitDays] FROM [Firms] f WHERE 'O0000100' || f.[ID] = @OIDR;
