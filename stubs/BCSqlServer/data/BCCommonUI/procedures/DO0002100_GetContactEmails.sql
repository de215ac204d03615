-- Stand-in procedure (BCSqlServer): a contact person's e-mails (firmContactsUIO depended source FirmContactEmails).
-- params: @OIDR
SELECT * FROM [FirmContactEmails] WHERE 'O0002100' || [FirmContactID] = @OIDR;
