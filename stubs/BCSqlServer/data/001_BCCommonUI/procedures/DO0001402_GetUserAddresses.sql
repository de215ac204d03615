-- Stand-in procedure (BCSqlServer): the addresses of one of the persons (PersonalView list; OIDR of O0002600).
-- params: @OIDR
SELECT a.*, 'O0002600' || a.[ID] AS [OIDR] FROM [UserAddresses] a WHERE 'O0001402' || a.[User02ID] = @OIDR ORDER BY a.[ID];
