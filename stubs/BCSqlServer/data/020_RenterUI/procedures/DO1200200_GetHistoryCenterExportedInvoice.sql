-- Stand-in procedure (BCSqlServer): the action centre's invoice reminders log (HistoryInvoiceParam), in the client log's
-- columns; no reminder marks are kept here.
-- params: @UserID, @DateFrom, @DateTo, @Checked, @Firms, @ClientID
SELECT h.* FROM [RenterHistory] h WHERE 0;
