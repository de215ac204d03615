-- Stand-in procedure (BCSqlServer): the goods priced by a contract (a depended source of ContractUIO.Read): none here.
-- params: @OIDR
SELECT CAST(NULL AS int) AS [ID], c.[GUID] AS [ContractGUID], CAST(NULL AS int) AS [GoodID], CAST(NULL AS int) AS [FirmID],
  CAST(NULL AS int) AS [GoodPriceTypeID], CAST(NULL AS decimal) AS [Price], CAST(NULL AS int) AS [FCurrencyID], CAST(NULL AS int) AS [WithRest],
  CAST(NULL AS nvarchar(50)) AS [Code], CAST(NULL AS nvarchar(200)) AS [Description] FROM [Contracts] c WHERE 0;
