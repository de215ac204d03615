-- Stand-in procedure (BCSqlServer): changes a title document's type, note and validity (frmPersonalTitleDocument).
-- (@ValidTo comes as 'yyyyMMdd' or NULL.)
-- params: @ID, @PersonalDocumentTypeID, @note, @ValidTo, @UserName, @UserOIDR
UPDATE [PersonalTitleDocuments] SET [PersonalDocumentTypeID] = @PersonalDocumentTypeID, [Note] = @note, [ValidTo] = substr(@ValidTo, 1, 4) || '-' || substr(@ValidTo, 5, 2) || '-' || substr(@ValidTo, 7, 2) || ' 00:00:00',
  [UserName] = @UserName, [UserOIDR] = @UserOIDR, [UpdateDate] = getdate() WHERE [ID] = @ID;
