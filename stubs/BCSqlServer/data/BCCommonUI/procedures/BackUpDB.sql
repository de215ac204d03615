-- Stand-in procedure (BCSqlServer): backs the database up (SQLRunnerUIO "backup"): a copy of the database file beside it
-- (SQLite VACUUM INTO), listed under the backups node; the first column is the file's name.
SET @FileName = (SELECT [file] FROM pragma_database_list WHERE [name] = 'main') || '.' || strftime('%Y%m%d%H%M%S', 'now') || '.bak';
VACUUM INTO @FileName;
INSERT INTO [BC_Backups] ([FileName], [DateD], [IsValid]) VALUES (@FileName, getdate(), 1);
SELECT @FileName AS [FileName];
