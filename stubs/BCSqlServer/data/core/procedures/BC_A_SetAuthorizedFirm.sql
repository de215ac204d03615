-- Stand-in procedure (BCSqlServer): chooses the firm the database is registered to (SystemAuthorization: firm ID).
-- params: @ID
UPDATE [Firms] SET [IsMyFirm] = CASE WHEN [ID] = CAST(@ID AS INTEGER) THEN 1 ELSE 0 END;
