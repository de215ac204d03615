-- Stand-in procedure (BCSqlServer): the action centre's premises log (frmHistoryCenter, HistoryAreaParam): premises, their taxes
-- and their clients edited or deleted (RenterHistory, Flag 4-9) in the period (short dates), newest first; @AreaOIDR a premise
-- ('' = all); @UserID the user (O0100100 + ID, '' = all); @ActionType: the premise 0 deleted, 1 existing, 2 both;
-- @EntityActionType: the action 0 delete, 1 edit, 2 both.
-- params: @UserID, @AreaOIDR, @DateFrom, @DateTo, @ActionType, @EntityActionType
SELECT h.* FROM [RenterHistory] h
WHERE h.[Flag] BETWEEN 4 AND 9 AND (ifnull(@AreaOIDR, '') = '' OR 'O1200600' || h.[RenterAddressAreaID] = @AreaOIDR)
  AND (ifnull(@UserID, '') = '' OR h.[UserName] = (SELECT u.[Name] || ' ' || u.[LastName] FROM [Users] u WHERE 'O0100100' || u.[ID] = @UserID))
  AND date(h.[ActionDate]) BETWEEN date(@DateFrom) AND date(@DateTo)
  AND (ifnull(@ActionType, 2) = 2 OR h.[CardAction] = @ActionType) AND (ifnull(@EntityActionType, 2) = 2 OR h.[Action] = @EntityActionType)
ORDER BY h.[ActionDate] DESC;
