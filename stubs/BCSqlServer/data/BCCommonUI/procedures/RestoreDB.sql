-- Stand-in procedure (BCSqlServer): master.dbo.RestoreDB, restores the database from a backup that BackUpDB wrote
-- (SQLRunnerUIO "restore" on a backup node, OIDR 'O00013001' + its ID); the list of backups is kept, as a server keeps its
-- backup history outside the database.
-- params: @OIDR
DROP TABLE IF EXISTS temp.[KeptBackups];
SET @File = (SELECT [FileName] FROM [BC_Backups] WHERE 'O00013001' || [ID] = @OIDR);
CREATE TEMP TABLE [KeptBackups] AS SELECT * FROM [BC_Backups];
RESTORE DATABASE [BC] FROM DISK = @File;
DELETE FROM [BC_Backups];
INSERT INTO [BC_Backups] SELECT * FROM temp.[KeptBackups];
DROP TABLE temp.[KeptBackups];
