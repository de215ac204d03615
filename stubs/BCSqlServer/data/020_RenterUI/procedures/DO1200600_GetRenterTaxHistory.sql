-- Stand-in procedure (BCSqlServer): the history of a premise's taxes; no history is kept here.
-- params: @OIDR
SELECT t.*, 0 AS [OriginalID], NULL AS [ActionDate], 0 AS [Action], '' AS [UserName], '' AS [TaxType], '' AS [ClientName] FROM [RenterAreaTaxes] t WHERE 0;
