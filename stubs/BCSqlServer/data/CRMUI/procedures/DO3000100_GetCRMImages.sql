-- Stand-in procedure (BCSqlServer): a contact's attachments (ContactView), by the contact's ID.
-- params: @ContactID
SELECT i.[ID], i.[CRMContactID], i.[Name], i.[Description] FROM [CRMImages] i WHERE i.[CRMContactID] = CAST(@ContactID AS INTEGER) ORDER BY i.[ID];
