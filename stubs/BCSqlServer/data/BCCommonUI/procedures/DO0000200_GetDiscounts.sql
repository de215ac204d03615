-- Stand-in procedure (BCSqlServer): the discounts of a good or goods group and those it inherits from its groups (GoodView,
-- GoodGroupView), as for a firm.
-- params: @OIDR
exec DO0000100_GetDiscounts @OIDR;
