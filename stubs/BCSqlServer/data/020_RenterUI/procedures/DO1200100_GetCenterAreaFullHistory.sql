-- Stand-in procedure (BCSqlServer): the action centre's premises log (HistoryAreaParam), in the client log's columns;
-- no premise history is kept here.
-- params: @UserID, @AreaOIDR, @DateFrom, @DateTo, @ActionType, @EntityActionType
SELECT h.* FROM [RenterHistory] h WHERE 0;
