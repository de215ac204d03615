-- Stand-in procedure (BCSqlServer): a premise's tax groups (depended source RenterAreaTaxesGroups).
-- params: @OIDR
SELECT g.* FROM [RenterAreaTaxesGroups] g WHERE g.[RenterObjectAddressAreaID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY g.[Name];
