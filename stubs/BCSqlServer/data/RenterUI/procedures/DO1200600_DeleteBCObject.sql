-- Stand-in procedure (BCSqlServer): deletes a premise (O1200600); one with clients is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Patalpoje yra klientų.', 547) WHERE EXISTS (SELECT 1 FROM [RenterAreaClients] WHERE [RenterAddressAreaID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [RenterObjectAddressAreas] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
