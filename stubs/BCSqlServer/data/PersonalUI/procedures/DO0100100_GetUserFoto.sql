-- Stand-in procedure (BCSqlServer): the employee's photo row (the card shows it, adds, replaces and deletes it as a table).
-- params: @UserID
SELECT * FROM [UserFotos] WHERE [UserID] = @UserID;
