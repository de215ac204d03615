-- Stand-in procedure (BCSqlServer): the server's delete trigger is switched off before a restore (there is none here).
-- params:
SELECT 0 AS [Result];
