-- Stand-in procedure (BCSqlServer): the goods whose code contains the text typed in a goods dialog's "Kodas" (its search
-- menu: Name [Code], the good's OIDR).
-- params: @Code
SELECT 'O0000200' || g.[ID] AS [OIDR], g.[Code], g.[Name] FROM [Goods] g
WHERE g.[GroupFlag] = 0 AND g.[Code] LIKE '%' || @Code || '%' ORDER BY g.[Code];
