-- Stand-in procedure (BCSqlServer): deletes a document property (O1000500); one that documents use is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Savybė naudojama dokumentuose.', 547)
WHERE EXISTS (SELECT 1 FROM [DocumentPropertyItems] WHERE [DocumentPropertyID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [DocumentGroupProperties] WHERE [DocumentPropertyID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [DocumentProperties] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
