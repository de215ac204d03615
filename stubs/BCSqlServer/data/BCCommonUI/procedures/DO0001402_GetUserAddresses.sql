-- Stand-in procedure (BCSqlServer): the addresses of one of the persons (PersonalView list; OIDR of O0002600, AddressType the type's name).
-- params: @OIDR
SELECT a.*, 'O0002600' || a.[ID] AS [OIDR], t.[Name] AS [AddressType] FROM [UserAddresses] a
  LEFT JOIN [FirmAddressTypes] t ON t.[ID] = a.[AddressTypeID] WHERE 'O0001402' || a.[User02ID] = @OIDR ORDER BY a.[ID];
