-- Stand-in procedure (BCSqlServer): adds a user to a role for an employee (frmSecurity) with the user's log-in (BC_Logins, no
-- password yet: "Keisti slaptažodį" sets it with ALTER LOGIN); returns the user's ID.
-- params: @Name, @UserOIDR, @ParentID
INSERT INTO [BC_Logins] ([Name]) VALUES (@Name);
INSERT INTO [SecUsers] ([ParentID], [Name], [UserID]) VALUES (@ParentID, @Name, CAST(substr(@UserOIDR, 9) AS INTEGER));
SELECT last_insert_rowid() AS [ID];
