-- Stand-in procedure (BCSqlServer): deletes a title document (frmPersonalTitles).
-- params: @ID
DELETE FROM [PersonalTitleDocuments] WHERE [ID] = @ID;
