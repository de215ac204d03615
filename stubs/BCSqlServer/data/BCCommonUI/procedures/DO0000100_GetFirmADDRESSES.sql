-- Stand-in procedure (BCSqlServer): the firm's addresses (FirmView list; OIDR opens FirmAddressUIO O0002000).
-- SortOrder is the address's place in the firm's list, the main one first (ContactView's auto-fill takes the lowest);
-- the regions keep no order of their own here, so RegionSortOrder is 0.
-- params: @OIDR
SELECT a.*, 'O0002000' || a.[ID] AS [OIDR], 0 AS [RegionSortOrder],
  ROW_NUMBER() OVER (ORDER BY a.[FlagMain] DESC, a.[ID]) AS [SortOrder] FROM [FirmAddresses] a WHERE 'O0000100' || a.[FirmID] = @OIDR ORDER BY a.[ID];
