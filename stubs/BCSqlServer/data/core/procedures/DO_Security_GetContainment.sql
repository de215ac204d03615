-- Stand-in procedure (BCSqlServer): is the database contained (BCSecurity.SetPassword: 1 = ALTER USER, else ALTER LOGIN)? No.
SELECT 0 AS [Containment];
