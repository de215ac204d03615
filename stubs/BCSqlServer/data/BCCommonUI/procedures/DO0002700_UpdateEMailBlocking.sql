-- Stand-in procedure (BCSqlServer): blocks (@Block 1) or unblocks (0) e-mails to a client (EmailCenterView menu).
-- params: @RenterClientID, @BlockDate, @BlockByUser, @Block
DELETE FROM [BC_EMailBlocking] WHERE [RenterClientID] = @RenterClientID;
INSERT INTO [BC_EMailBlocking] ([RenterClientID], [BlockDate], [BlockByUser]) SELECT @RenterClientID, @BlockDate, @BlockByUser WHERE @Block = 1;
