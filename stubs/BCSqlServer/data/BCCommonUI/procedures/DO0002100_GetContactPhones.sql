-- Stand-in procedure (BCSqlServer): a contact person's phones (firmContactsUIO depended source FirmContactPhones).
-- params: @OIDR
SELECT * FROM [FirmContactPhones] WHERE 'O0002100' || [FirmContactID] = @OIDR;
