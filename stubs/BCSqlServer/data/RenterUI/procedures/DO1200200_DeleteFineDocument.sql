-- Stand-in procedure (BCSqlServer): deletes a fine document (frmCalculateRent's fine documents list): its links to the
-- invoices, its lines and the document.
-- params: @OIDR
DELETE FROM [DocumentFines] WHERE [FineDocumentGUID] = (SELECT [GUID] FROM [Documents] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [Sales] WHERE [DocumentGUID] = (SELECT [GUID] FROM [Documents] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [Documents] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
