-- Stand-in procedure (BCSqlServer): a repair status's price list (RepairStatusView; saved back to RepairPriceList).
-- params: @OIDR
SELECT p.* FROM [RepairPriceList] p WHERE p.[StatusID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY p.[Action];
