-- Stand-in procedure (BCSqlServer): adds (@ID = 0) or changes an info note of a firm (frmFirmInfo).
-- (@DateFrom and @DateTo come as 'yyyyMMdd', @DateTo also as NULL.)
-- params: @ID, @Info, @DateFrom, @DateTo, @FirmID, @UserID, @Priority, @Color, @BColor
INSERT INTO [FirmInfo] ([ID], [FirmID], [Info], [DateFrom], [DateTo], [UserID], [Priority], [Color], [BColor])
VALUES (nullif(@ID, 0), @FirmID, @Info, substr(@DateFrom, 1, 4) || '-' || substr(@DateFrom, 5, 2) || '-' || substr(@DateFrom, 7, 2) || ' 00:00:00',
  substr(@DateTo, 1, 4) || '-' || substr(@DateTo, 5, 2) || '-' || substr(@DateTo, 7, 2) || ' 00:00:00', @UserID, @Priority, @Color, @BColor)
ON CONFLICT ([ID]) DO UPDATE SET [Info] = excluded.[Info], [DateFrom] = excluded.[DateFrom], [DateTo] = excluded.[DateTo],
  [UserID] = excluded.[UserID], [Priority] = excluded.[Priority], [Color] = excluded.[Color], [BColor] = excluded.[BColor];
