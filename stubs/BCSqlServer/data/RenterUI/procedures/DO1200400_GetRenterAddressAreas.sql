-- Stand-in procedure (BCSqlServer): a building's premises (depended source RenterObjectAddressAreas, saved back to it).
-- params: @OIDR
SELECT a.*, 'O1200600' || a.[ID] AS [OIDR] FROM [RenterObjectAddressAreas] a
WHERE a.[RenterObjectAddressID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY a.[Number];
