-- Stand-in procedure (BCSqlServer): the debt adjustment acts for the e-mail centre (BROperDebtAdjustmentGroupUIO's filter
-- EmailFilter_View): the acts of the group @GroupID (0 all) dated @DateFrom to @DateTo (yyyyMMdd), of the clients in the
-- firms' group @ClientGroupOIDR ('' or a kind: all), @ShowSent 0 not sent, 1 sent, 2 all (sent: the act's SentDate or the
-- centre's register BC_EMailRegistry), @OnlyByEmail 1 only clients with an e-mail address. A client's block (EmailCenterView's
-- UpdateEMailBlocking) is kept under its firm's ID as RenterClientID.
-- params: @GroupID, @ClientGroupOIDR, @DateFrom, @DateTo, @ShowSent, @OnlyByEmail
SELECT * FROM (SELECT 'O0202600' || a.[ID] AS [OIDR], 'O0202600' || a.[ID] AS [UID], a.[ID] AS [UID_ID], a.[Number], a.[Date],
    a.[ClientOIDR], f.[ID] AS [RenterClientID], f.[Name] AS [ClientName], f.[Name] AS [RecipientName], f.[email] AS [EMail],
    ifnull(a.[SentDate], (SELECT max(r.[SentDate]) FROM [BC_EMailRegistry] r WHERE r.[UID] = 'O0202600' || a.[ID] AND r.[ExtenderOID] = 'O0202500')) AS [SentDate],
    NULL AS [SecondSentDate], NULL AS [SentByUser], NULL AS [LastSentDate], NULL AS [LastSentSumA], 0 AS [SumA], b.[BlockDate],
    b.[BlockByUser]
  FROM [BROperDebtAdjustments] a LEFT JOIN [Firms] f ON 'O0000100' || f.[ID] = a.[ClientOIDR]
    LEFT JOIN [BC_EMailBlocking] b ON b.[RenterClientID] = f.[ID]
  WHERE (@GroupID = 0 OR a.[BROperDebtAdjustmentGroupID] = @GroupID)
    AND substr(a.[Date], 1, 10) BETWEEN substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2)
                                    AND substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2)
    AND (length(ifnull(@ClientGroupOIDR, '')) <= 8 OR 'O0000100' || f.[ParentID] = @ClientGroupOIDR)
    AND (@OnlyByEmail = 0 OR ifnull(f.[email], '') <> '')) x
WHERE @ShowSent = 2 OR (@ShowSent = 1) = ([SentDate] IS NOT NULL)
ORDER BY [ClientName], [Number];
