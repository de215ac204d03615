-- Stand-in procedure (BCSqlServer): deletes one price row of a repair status (RepairStatusView's price list).
-- params: @ID
DELETE FROM [RepairPriceList] WHERE [ID] = @ID;
