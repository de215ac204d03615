-- Stand-in procedure (BCSqlServer): deletes an invoice made from calculated taxes: the sale document with its lines, its
-- invoice row; its calculated values are left for a new invoice.
-- params: @DocumentOIDR, @DocumentGUID
UPDATE [RenterTaxValues] SET [DocumentGUID] = NULL WHERE [DocumentGUID] = upper(@DocumentGUID);
DELETE FROM [RenterExportedInvoices] WHERE [DocumentGUID] = upper(@DocumentGUID);
DELETE FROM [Sales] WHERE [DocumentGUID] = upper(@DocumentGUID);
DELETE FROM [Documents] WHERE [ID] = CAST(substr(@DocumentOIDR, 9) AS INTEGER);
