-- Stand-in procedure (BCSqlServer): a tax type's tariffs (depended source RenterTaxTariffs, saved back to that table).
-- params: @OIDR
SELECT r.* FROM [RenterTaxTariffs] r WHERE r.[RenterTaxID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY r.[ValidFrom];
