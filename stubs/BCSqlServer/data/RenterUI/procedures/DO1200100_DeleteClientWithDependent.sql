-- Stand-in procedure (BCSqlServer): deletes one client with all that depends on it ("delete all clients of the group").
-- params: @OIDR
DELETE FROM [RenterClients] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER) AND [GroupFlag] = 0;
