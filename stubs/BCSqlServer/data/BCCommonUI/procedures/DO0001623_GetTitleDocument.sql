-- Stand-in procedure (BCSqlServer): one document of a title with its file (frmPersonalTitleDocument edits and saves the
-- row as table PersonalTitleDocuments; @ID = 0 gives the empty table for a new one).
-- params: @ID
SELECT * FROM [PersonalTitleDocuments] WHERE [ID] = @ID;
