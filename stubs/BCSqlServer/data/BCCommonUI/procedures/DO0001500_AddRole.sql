-- Stand-in procedure (BCSqlServer): adds a role (frmSecurity); returns its ID. A server would create the database role.
-- params: @Name
INSERT INTO [SecUsers] ([ParentID], [Name]) VALUES (0, @Name);
SELECT last_insert_rowid() AS [ID];
