-- Stand-in procedure (BCSqlServer): the price of a good's latest purchase line (by the document's date) in the unit and
-- currency sent (GoodPurchaseView, GoodReturnSaleView), and the markup of that line's sale price over it (its percent).
-- params: @GoodOIDR, @MeasureOIDR, @CurrencyID
SELECT p.[Price], round((p.[PriceSale] / (p.[Price] * CASE WHEN ifnull(d.[CurrencyRate], 0) = 0 THEN 1 ELSE d.[CurrencyRate] END) - 1) * 100, 2) AS [AdditionalPricePercent]
FROM [Purchases] p JOIN [Documents] d ON d.[GUID] = p.[DocumentGUID]
WHERE d.[DocumentTypeCode] = 'PURCHASE' AND d.[RestoringSign] = 1 AND 'O0000200' || p.[GoodID] = @GoodOIDR
  AND 'O0001606' || p.[MeasureID] = @MeasureOIDR AND d.[CurrencyID] = @CurrencyID AND p.[Price] > 0
ORDER BY d.[Date] DESC, p.[ID] DESC LIMIT 1;
