-- Stand-in procedure (BCSqlServer): records a document sent by e-mail (EmailCenterView after each message).
-- (@SentDate comes as 'yyyyMMdd HH:mm:ss'.)
-- params: @UID, @UID_ID, @ExtenderOID, @SentDate, @UserID, @SumA, @Param1, @Param2
INSERT INTO [BC_EMailRegistry] ([UID], [UID_ID], [ExtenderOID], [SentDate], [UserID], [SumA], [Param1], [Param2])
VALUES (@UID, @UID_ID, @ExtenderOID, substr(@SentDate, 1, 4) || '-' || substr(@SentDate, 5, 2) || '-' || substr(@SentDate, 7, 2) || substr(@SentDate, 9),
  @UserID, @SumA, @Param1, @Param2);
