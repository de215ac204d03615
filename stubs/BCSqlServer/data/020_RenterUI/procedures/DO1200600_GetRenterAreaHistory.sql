-- Stand-in procedure (BCSqlServer): the history of a premise's card; no history is kept here.
-- params: @OIDR
SELECT a.*, 0 AS [OriginalID], NULL AS [ActionDate], 0 AS [Action], '' AS [UserName], '' AS [DestinationName] FROM [RenterObjectAddressAreas] a WHERE 0;
