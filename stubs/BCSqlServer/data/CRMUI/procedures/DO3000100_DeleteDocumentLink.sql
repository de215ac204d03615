-- Stand-in procedure (BCSqlServer): unlinks a trade document from a contact (ContactView's documents menu).
-- params: @OIDR, @DocumentID
DELETE FROM [CRMContactDocuments] WHERE 'O3000100' || [ContactID] = @OIDR AND [DocumentID] = @DocumentID;
