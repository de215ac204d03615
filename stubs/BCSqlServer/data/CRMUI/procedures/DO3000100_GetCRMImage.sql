-- Stand-in procedure (BCSqlServer): one attachment with its file (frmContactAttachment: ID 0 gives the empty row to add; show reads Content).
-- params: @ID
SELECT i.* FROM [CRMImages] i WHERE i.[ID] = CAST(@ID AS INTEGER);
