-- Stand-in procedure (BCSqlServer): adds (@ID = 0) or changes an info note of a firm (frmFirmInfo).
-- params: @ID, @Info, @DateFrom, @DateTo, @FirmID, @UserID, @Priority, @Color, @BColor
INSERT INTO [FirmInfo] ([ID], [FirmID], [Info], [DateFrom], [DateTo], [UserID], [Priority], [Color], [BColor])
VALUES (nullif(@ID, 0), @FirmID, @Info, @DateFrom, @DateTo, @UserID, @Priority, @Color, @BColor)
ON CONFLICT ([ID]) DO UPDATE SET [Info] = excluded.[Info], [DateFrom] = excluded.[DateFrom], [DateTo] = excluded.[DateTo],
  [UserID] = excluded.[UserID], [Priority] = excluded.[Priority], [Color] = excluded.[Color], [BColor] = excluded.[BColor];
