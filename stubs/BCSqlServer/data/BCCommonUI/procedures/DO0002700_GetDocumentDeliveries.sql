-- Stand-in procedure (BCSqlServer): where a firm's or person's documents are delivered (FirmView, PersonalView; the
-- table is saved back as DocumentDeliveries).
-- params: @OIDR, @CultureName
SELECT * FROM [DocumentDeliveries] WHERE [OwnerOIDR] = @OIDR ORDER BY [ID];
