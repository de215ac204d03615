-- Stand-in procedure (BCSqlServer): adds a user to a role for an employee (frmSecurity); returns its ID. A server would
-- create the log-in; the stand-in keeps its single log-in.
-- params: @Name, @UserOIDR, @ParentID
INSERT INTO [SecUsers] ([ParentID], [Name], [UserID]) VALUES (@ParentID, @Name, CAST(substr(@UserOIDR, 9) AS INTEGER));
SELECT last_insert_rowid() AS [ID];
