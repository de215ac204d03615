-- Stand-in procedure (BCSqlServer): are there bookkeeping operations (then the base currency may not change)? The
-- operations are BookkeepUI's: none here.
SELECT 0 AS [Exist];
