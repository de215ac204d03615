-- Stand-in procedure (BCSqlServer): the action centre's client log (frmHistoryCenter, HistoryClientParam): client cards
-- edited or deleted in the period (short dates), newest first; client ID 0 = all; @ActionType: the card 0 deleted,
-- 1 existing, 2 both; @EntityActionType: the action 0 delete, 1 edit, 2 both (the user is not kept here).
-- params: @ClientID, @UserID, @DateFrom, @DateTo, @ActionType, @EntityActionType
SELECT h.* FROM [RenterHistory] h
WHERE (ifnull(@ClientID, 0) = 0 OR h.[RenterClientID] = @ClientID) AND date(h.[ActionDate]) BETWEEN date(@DateFrom) AND date(@DateTo)
  AND (ifnull(@ActionType, 2) = 2 OR h.[CardAction] = @ActionType) AND (ifnull(@EntityActionType, 2) = 2 OR h.[Action] = @EntityActionType)
ORDER BY h.[ActionDate] DESC;
