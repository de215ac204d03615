-- Stand-in procedure (BCSqlServer): registers a local component with a code (frmAuthorizationCodeShort). No code is accepted.
-- params: @Code, @Extra
SELECT raiserror('Registracijos kodas neteisingas.');
