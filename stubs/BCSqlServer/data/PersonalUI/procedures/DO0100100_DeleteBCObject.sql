-- Stand-in procedure (BCSqlServer): deletes an employee (@OIDR = O0100100 or O0001401 + ID) with the rows that hang on it.
-- params: @OIDR, @UserName, @UserOIDR
DELETE FROM [PersonalOrderMembers] WHERE [UserID] = CAST(substr(@OIDR, 9) AS INTEGER);
DELETE FROM [Users] WHERE [ID] = CAST(substr(@OIDR, 9) AS INTEGER);
