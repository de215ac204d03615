-- Stand-in procedure (BCSqlServer): under the backups node ('O00013001') the backups made (OIDR, ID, Preview, OType,
-- IsValid); under 'O0001300U' / 'O0001300P' the database's tables / procedures (the SA's SQL runner node).
-- params: @OIDR
SELECT 'O00013001' || b.[ID] AS [OIDR], b.[ID], b.[FileName] AS [Preview], 'Backup' AS [OType], b.[IsValid]
FROM [BC_Backups] b WHERE @OIDR = 'O00013001'
UNION ALL SELECT 'O0001300U' || m.[rowid], m.[rowid], m.[name], 'U', 1 FROM [sqlite_master] m WHERE @OIDR = 'O0001300U' AND m.[type] = 'table'
ORDER BY 2;
