-- Stand-in procedure (BCSqlServer): how many calculated social fund values exist (the account may change only while none).
-- params:
SELECT 0 AS [RecordCount];
