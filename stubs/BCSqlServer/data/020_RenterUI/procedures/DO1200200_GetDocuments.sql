-- Stand-in procedure (BCSqlServer): the empty invoices table that frmGenerateInvoices fills (a row per new invoice, saved
-- with the sale document).
-- params: 
SELECT * FROM [RenterExportedInvoices] WHERE 0;
