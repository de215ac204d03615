-- Stand-in procedure (BCSqlServer): the authorization generations issued to a client firm (client centre's actual list, called only there).
-- The issuing module (O5000100) is not in this repository: no generations are kept here, so the list is always empty.
-- params: @P1, @P2, @P3, @P4, @P5, @P6, @FirmID
SELECT NULL AS [OIDR], NULL AS [DateFrom], NULL AS [DateTo], 0 AS [Valid], 0 AS [Active], NULL AS [Note] WHERE 0;
