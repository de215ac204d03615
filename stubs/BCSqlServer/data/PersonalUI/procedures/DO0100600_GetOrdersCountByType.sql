-- Stand-in procedure (BCSqlServer): how many orders use an order type (its category may change only while none do).
-- params: @ID
SELECT count(*) AS [OrdersCount] FROM [PersonalOrders] WHERE [OrderTypeID] = @ID;
