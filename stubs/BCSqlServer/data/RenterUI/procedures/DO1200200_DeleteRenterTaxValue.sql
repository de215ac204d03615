-- Stand-in procedure (BCSqlServer): deletes a calculated value; one already in an invoice is refused.
-- params: @ID
SELECT raiserror('Mokestis jau įtrauktas į sąskaitą.', 547) WHERE EXISTS (SELECT 1 FROM [RenterTaxValues] WHERE [ID] = @ID AND [DocumentGUID] IS NOT NULL);
DELETE FROM [RenterTaxValues] WHERE [ID] = @ID;
