-- Stand-in procedure (BCSqlServer): one attached file with its content (frmClientAttachment, show attachment).
-- params: @ID
SELECT * FROM [RenterClientAttachments] WHERE [ID] = @ID;
