-- Stand-in procedure (BCSqlServer): the action centre's client log (frmHistoryCenter, HistoryClientParam): client cards
-- edited or deleted (RenterHistory, Flag 0-3) in the period (short dates), newest first; client ID 0 = all; @UserID the user
-- (O0100100 + ID, '' = all); @ActionType: the card 0 deleted, 1 existing, 2 both; @EntityActionType: the action 0 delete,
-- 1 edit, 2 both.
-- params: @ClientID, @UserID, @DateFrom, @DateTo, @ActionType, @EntityActionType
SELECT h.* FROM [RenterHistory] h
WHERE h.[Flag] <= 3 AND (ifnull(@ClientID, 0) = 0 OR h.[RenterClientID] = @ClientID)
  AND (ifnull(@UserID, '') = '' OR h.[UserName] = (SELECT u.[Name] || ' ' || u.[LastName] FROM [Users] u WHERE 'O0100100' || u.[ID] = @UserID))
  AND date(h.[ActionDate]) BETWEEN date(@DateFrom) AND date(@DateTo)
  AND (ifnull(@ActionType, 2) = 2 OR h.[CardAction] = @ActionType) AND (ifnull(@EntityActionType, 2) = 2 OR h.[Action] = @EntityActionType)
ORDER BY h.[ActionDate] DESC;
