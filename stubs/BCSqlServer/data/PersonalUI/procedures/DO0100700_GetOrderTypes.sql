-- Stand-in procedure (BCSqlServer): the order types of a category code (e.g. EMPLOY for a first order).
-- params: @Code
SELECT t.* FROM [PersonalOrderTypes] t JOIN [PersonalOrderCategories] c ON c.[ID] = t.[OrderCategoryID]
WHERE c.[Code] = @Code AND t.[GroupFlag] = 0 ORDER BY t.[ID];
