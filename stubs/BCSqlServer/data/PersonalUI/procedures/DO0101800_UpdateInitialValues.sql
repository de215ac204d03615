-- Stand-in procedure (BCSqlServer): recalculates a record's initial values after it is saved; nothing is calculated here.
-- params: @ID
SELECT @ID AS [ID];
