-- Stand-in procedure (BCSqlServer): a contract's rows of ContractPaymentPlans (a depended source of ContractUIO.Read), with their currency's code.
-- params: @OIDR
SELECT s.*, cu.[Code] AS [CurrencyCode] FROM [ContractPaymentPlans] s JOIN [Contracts] c ON c.[GUID] = s.[ContractGUID]
  LEFT JOIN [Currencies] cu ON cu.[ID] = s.[CurrencyID] WHERE c.[ID] = CAST(substr(@OIDR, 9) AS INTEGER) ORDER BY s.[PaymentDate], s.[ID];
