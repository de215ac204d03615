-- Stand-in procedure (BCSqlServer): the payment plan of an operation (BROperUIO.Read, table BROperPaymentPlan).
-- params: @OIDR
SELECT p.* FROM [BROperPaymentPlan] p JOIN [BROper] o ON o.[GUID] = p.[BROperGUID]
WHERE o.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY p.[DateTo];
