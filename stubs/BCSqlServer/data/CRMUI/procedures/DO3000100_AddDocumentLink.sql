-- Stand-in procedure (BCSqlServer): links a trade document (its ID) to a contact (ContactView, ContactUIO.Save of a contact made from a document).
-- params: @OIDR, @DocumentID
INSERT INTO [CRMContactDocuments] ([ContactID], [DocumentID]) SELECT CAST(substr(@OIDR, 9) AS INTEGER), @DocumentID
WHERE NOT EXISTS (SELECT 1 FROM [CRMContactDocuments] WHERE 'O3000100' || [ContactID] = @OIDR AND [DocumentID] = @DocumentID);
