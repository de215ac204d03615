-- Stand-in procedure (BCSqlServer): the kinds of addressee a BR line can name (FOID, Name).
-- params:
SELECT 'O0000100' AS [FOID], 'Įmonė' AS [Name] UNION ALL SELECT 'O0001402', 'Fizinis asmuo'
UNION ALL SELECT 'O0201500', 'Finansinė operacija';
