-- Stand-in procedure (BCSqlServer): RenterClientUIO's first depended source when it reads a discount (O1200300,
-- RenterDiscountUIO): the premise taxes of the discount. Stays empty: which taxes a discount applies to is RenterUI discount
-- data that no table here holds and no screen or job of this repository writes (frmRenterDiscount shows the discount alone).
-- params: @OIDR, @Date
SELECT t.* FROM [RenterAreaTaxes] t WHERE 0;
