-- Stand-in procedure (BCSqlServer): the fine document's links to the invoices it charges (frmGenerateFineDocuments fills
-- one row per invoice and saves them with the document); called with Null: the empty table.
-- params: @FineDocumentGUID
SELECT * FROM [DocumentFines] WHERE [FineDocumentGUID] = @FineDocumentGUID;
