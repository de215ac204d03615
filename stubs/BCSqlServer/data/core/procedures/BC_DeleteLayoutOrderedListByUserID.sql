-- Stand-in procedure (BCSqlServer): clears a user's layout order before frmLayoutsOrder writes the new one.
-- params: @UserID
DELETE FROM [BCLayoutOrder] WHERE [UserID] = @UserID;
