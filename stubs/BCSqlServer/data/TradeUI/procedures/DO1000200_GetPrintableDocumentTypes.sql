-- Stand-in procedure (BCSqlServer): the objects whose printable documents the print button's menu lists for a group
-- (FOID: O1000100 = the trade document itself).
-- params: @ID
SELECT 'O1000100' AS [FOID];
