-- Stand-in procedure (BCSqlServer): an order type with its category's code and sort order (deleting an order checks them).
-- params: @OrderTypeID
SELECT t.*, c.[Code], c.[SortOrder] FROM [PersonalOrderTypes] t LEFT JOIN [PersonalOrderCategories] c ON c.[ID] = t.[OrderCategoryID]
WHERE t.[ID] = @OrderTypeID;
