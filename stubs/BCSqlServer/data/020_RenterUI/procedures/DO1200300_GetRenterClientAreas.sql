-- Stand-in procedure (BCSqlServer): RenterClientUIO's second depended source for a discount (O1200300): no premises.
-- params: @OIDR
SELECT ac.* FROM [RenterAreaClients] ac WHERE 0;
