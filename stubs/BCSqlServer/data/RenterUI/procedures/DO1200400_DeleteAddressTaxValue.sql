-- Stand-in procedure (BCSqlServer): deletes a building tax's monthly value.
-- params: @ID
DELETE FROM [RenterAddressTaxValues] WHERE [ID] = @ID;
