-- Stand-in procedure (BCSqlServer): the action centre's invoice reminders log (HistoryInvoiceParam: reminders marked or unmarked
-- for printing, Flag 10 / 11), in the client log's columns. Stays empty: the reminders' print marks are RenterUI's reminder
-- printing data, which no screen or job of this repository writes (RenterUI here only reads them in this log).
-- params: @UserID, @DateFrom, @DateTo, @Checked, @Firms, @ClientID
SELECT h.* FROM [RenterHistory] h WHERE 0;
