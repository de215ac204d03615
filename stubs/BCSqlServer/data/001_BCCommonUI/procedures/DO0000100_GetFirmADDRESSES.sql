-- Stand-in procedure (BCSqlServer): the firm's addresses (FirmView list; OIDR opens FirmAddressUIO O0002000).
-- params: @OIDR
SELECT a.*, 'O0002000' || a.[ID] AS [OIDR] FROM [FirmAddresses] a WHERE 'O0000100' || a.[FirmID] = @OIDR ORDER BY a.[ID];
