-- Stand-in procedure (BCSqlServer): calculated monthly social fund sums and rests of a record. None are calculated here.
-- params: @OIDR
SELECT NULL AS [DateD], NULL AS [SumA], NULL AS [CreatedByUser], NULL AS [CreatedDate], NULL AS [RestSum] WHERE 0;
