-- Stand-in procedure (BCSqlServer): the server's date (DocumentsUIO.CheckDatePermission).
-- params:
SELECT getdate() AS [Date];
