-- Stand-in procedure (BCSqlServer): the firm's discounts (FirmView, FirmGroupView). Discounts (O1000600) belong to TradeUI:
-- empty here.
-- params: @OIDR
SELECT NULL AS [OIDR], NULL AS [DiscountTypeName], NULL AS [VariantName], 0.0 AS [SumFrom], 0.0 AS [SumTo], 0.0 AS [Percent],
  NULL AS [GoodName], 1 AS [Valid], NULL AS [FirmName] WHERE 0;
