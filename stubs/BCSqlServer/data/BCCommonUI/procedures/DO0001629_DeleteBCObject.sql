-- Stand-in procedure (BCSqlServer): the generic object pattern, D{OID}_DeleteBCObject, for the reference VAT tariffs (O0001629, table VATTariffs);
-- a group that still holds items is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra įrašų.', 547) WHERE EXISTS (SELECT 1 FROM [VATTariffs] WHERE 'O0001629' || [ParentID] = @OIDR);
DELETE FROM [VATTariffs] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
