-- Stand-in procedure (BCSqlServer): deletes a renter client or an empty group (O1200100); its premises links, taxes and
-- calculated values go with it (ON DELETE CASCADE). A group with clients is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Grupėje yra klientų.', 547) FROM [RenterClients] WHERE [ParentID] = CAST(substr(@OIDR, 9) AS INTEGER) LIMIT 1;
DELETE FROM [RenterClients] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
