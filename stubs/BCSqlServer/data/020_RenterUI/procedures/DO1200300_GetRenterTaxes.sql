-- Stand-in procedure (BCSqlServer): RenterDiscountUIO reads a discount through RenterClientUIO, whose depended source this
-- is; a discount has no premise taxes.
-- params: @OIDR, @Date
SELECT t.* FROM [RenterAreaTaxes] t WHERE 0;
