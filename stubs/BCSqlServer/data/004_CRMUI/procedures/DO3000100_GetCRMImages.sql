-- Stand-in procedure (BCSqlServer): a contact's attachments (ContactView), by the contact's ID.
-- params: @ContactID
SELECT i.[ID], i.[ContactID], i.[Name], i.[Description] FROM [CRMImages] i WHERE i.[ContactID] = CAST(@ContactID AS INTEGER) ORDER BY i.[ID];
