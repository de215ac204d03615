-- Stand-in procedure (BCSqlServer): ContractView's GetContractPaymentFact; trade documents and payments are not linked to contracts here: no rows.
-- params: @OIDR, @Type
SELECT CAST(NULL AS datetime) AS [DateD], CAST(NULL AS nvarchar(50)) AS [DocNumber], CAST(NULL AS decimal) AS [SumA], CAST(NULL AS decimal) AS [Suma], CAST(NULL AS nvarchar(10)) AS [CurrCode], CAST(NULL AS nvarchar(200)) AS [Info] WHERE 0;
