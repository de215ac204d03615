-- Stand-in procedure (BCSqlServer): the buyer's contact persons of a sale line (GoodBuyerContactPersonsView, saved back as
-- table SalePersons), each shown by the contact's name.
-- params: @SaleID
SELECT p.*, trim(ifnull(c.[Name], '') || ' ' || ifnull(c.[LastName], '')) AS [Preview]
FROM [SalePersons] p LEFT JOIN [FirmContacts] c ON c.[ID] = p.[FirmContactID] WHERE p.[SaleID] = @SaleID ORDER BY p.[ID];
