-- Stand-in procedure (BCSqlServer): deletes a payer (O0500100) with its charges; a group that still holds payers is
-- refused by the foreign key (547).
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [TaxPayers] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
