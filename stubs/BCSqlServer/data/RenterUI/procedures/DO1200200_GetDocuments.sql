-- Stand-in procedure (BCSqlServer): the invoices made from calculated taxes (RenterExportedInvoices): frmGenerateInvoices adds the
-- new invoice's row to this table and saves it with the sale document (the rows already there stay as they are).
-- params: 
SELECT e.* FROM [RenterExportedInvoices] e ORDER BY e.[ID];
