-- Stand-in procedure (BCSqlServer): Lithuanian text for an SQL error (mdlBCMainUI.GetErrorLT reads ErrDescriptionLT).
-- params: @ErrCode, @ErrDescription
SELECT [ErrDescriptionLT] FROM [BC_Errors] WHERE [ErrCode] = @ErrCode;
