-- Stand-in procedure (BCSqlServer): the largest personal number; a new employee card proposes the next one.
-- params:
SELECT ifnull(max([PersonalNumber]), '0000') AS [PersonalNumber] FROM [Users] WHERE [PersonalNumber] <> '';
