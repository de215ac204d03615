-- Stand-in procedure (BCSqlServer): a premise no longer takes a building tax (its calculated values go with it).
-- params: @ID
DELETE FROM [RenterAreaTaxes] WHERE [ID] = @ID;
