-- Stand-in procedure (BCSqlServer): checks a service-pack registration code. No code is accepted.
-- params: @Code
SELECT raiserror('Registracijos kodas neteisingas.');
