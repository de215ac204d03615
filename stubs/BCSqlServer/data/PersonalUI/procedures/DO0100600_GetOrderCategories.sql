-- Stand-in procedure (BCSqlServer): order categories (the interface each order type shows), in their sort order.
-- params:
SELECT * FROM [PersonalOrderCategories] ORDER BY [SortOrder];
