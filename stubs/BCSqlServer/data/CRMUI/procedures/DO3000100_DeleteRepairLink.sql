-- Stand-in procedure (BCSqlServer): unlinks a repair order from a contact (ContactView's repairs menu).
-- params: @OIDR, @RepairID
DELETE FROM [CRMContactDocuments] WHERE 'O3000100' || [ContactID] = @OIDR AND [RepairID] = @RepairID;
