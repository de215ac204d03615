-- Stand-in procedure (BCSqlServer): registers a component with a code (frmAuthorizationCodeShort). No code is accepted.
-- params: @Code, @Extra
SELECT raiserror('Registracijos kodas neteisingas.');
