-- Stand-in procedure (BCSqlServer): RenterClientUIO's second depended source when it reads a discount (O1200300,
-- RenterDiscountUIO): the premises links of the discount. Stays empty: which premises a discount applies to is RenterUI
-- discount data that no table here holds and no screen or job of this repository writes (frmRenterDiscount shows the
-- discount alone).
-- params: @OIDR
SELECT ac.* FROM [RenterAreaClients] ac WHERE 0;
