-- Stand-in procedure (BCSqlServer): deletes a building with its premises and taxes (O1200400); one whose premises have
-- clients is refused (547).
-- params: @OIDR, @UserName, @UserOIDR
SELECT raiserror('Patalpose yra klientų.', 547) WHERE EXISTS (SELECT 1 FROM [RenterAreaClients] ac
  JOIN [RenterObjectAddressAreas] a ON a.[ID] = ac.[RenterAddressAreaID] WHERE a.[RenterObjectAddressID] = CAST(substr(@OIDR, 9) AS INTEGER));
DELETE FROM [RenterObjectAddress] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
