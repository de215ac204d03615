-- Stand-in procedure (BCSqlServer): a user's layout order (table BCLayoutOrder: UserID, LayoutID, SortOrder; saved back by the client).
-- params: @UserID
SELECT * FROM [BCLayoutOrder] WHERE [UserID] = @UserID ORDER BY [SortOrder];
