-- Stand-in procedure (BCSqlServer): links a repair order (its ID) to a contact (ContactView, ContactUIO.Save of a contact made from a repair).
-- params: @OIDR, @RepairID
INSERT INTO [CRMContactDocuments] ([ContactID], [RepairID]) SELECT CAST(substr(@OIDR, 9) AS INTEGER), @RepairID
WHERE NOT EXISTS (SELECT 1 FROM [CRMContactDocuments] WHERE 'O3000100' || [ContactID] = @OIDR AND [RepairID] = @RepairID);
