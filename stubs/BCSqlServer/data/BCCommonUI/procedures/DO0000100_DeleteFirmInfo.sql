-- Stand-in procedure (BCSqlServer): deletes an info note of a firm (FirmView).
-- params: @ID
DELETE FROM [FirmInfo] WHERE [ID] = @ID;
