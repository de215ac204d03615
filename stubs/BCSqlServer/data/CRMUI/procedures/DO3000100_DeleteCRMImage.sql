-- Stand-in procedure (BCSqlServer): deletes one attachment of a contact (ContactView attachments menu).
-- params: @ID
DELETE FROM [CRMImages] WHERE [ID] = CAST(@ID AS INTEGER);
