-- Stand-in procedure (BCSqlServer): the next automatic number of an order type (the largest given + 1).
-- params: @OrderTypeID, @UserID
SELECT ifnull(max([AutoNumber]), 0) + 1 AS [AutoNumber] FROM [PersonalOrders] WHERE [OrderTypeID] = @OrderTypeID;
