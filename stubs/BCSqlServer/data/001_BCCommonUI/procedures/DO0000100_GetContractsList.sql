-- Stand-in procedure (BCSqlServer): the firm's contracts (FirmView list). Contracts belong to ContractUI: empty here.
-- params: @OIDR
SELECT NULL AS [OIDR], NULL AS [OType], NULL AS [ContractNumber], NULL AS [DateFrom], NULL AS [DateTo], 0.0 AS [SumA],
  NULL AS [State], NULL AS [Responsible] WHERE 0;
